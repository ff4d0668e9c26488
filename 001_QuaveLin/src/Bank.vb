''' <summary>
''' Maps bank and bank-branch records to SQL text for the Bank and BankBranch tables, and runs each
''' statement through helpers inherited from Database. Every method first assigns its query to the
''' sql property, which stores it in the inherited sSqlCmdText field. It then calls a helper that
''' takes no query of its own, so the assignment must come first. Interactive add, edit and delete
''' methods return the inherited recordAffect count, log successful writes with Save_Log and show
''' failures in a message box. The import variants trim their input, return a Boolean and leave the
''' failure text in ERR for the caller.
''' </summary>
Public Class Bank
    Inherits Database
    ''' <summary>
    ''' Private wrapper over the inherited sSqlCmdText field; it is where every query in this class
    ''' is staged, so each method's assignment replaces the text left by the previous call on the
    ''' same instance.
    ''' </summary>
    Private Property sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Carries a bank row between callers and these methods; CreditCard reaches the CR column as
    ''' its numeric string, e.g. a CreditCard of 1 produces "CR = 1" in EditBank.
    ''' </summary>
    Public Structure BankType
        Friend BankCode As String
        Friend BankName As String
        Friend CreditCard As Short
        Friend IsRecord As String
        Friend CompanyID As String
    End Structure
    ''' <summary>
    ''' BankCode plus BranchCode identify a branch in the update and two-argument delete; BranchName
    ''' is the only column EditBranch changes.
    ''' </summary>
    Public Structure BankBranchType
        Public BankCode As String
        Public BranchCode As String
        Public BranchName As String
    End Structure

    ''' <summary>
    ''' Holds the last exception message from an import method; nothing clears it, so read it only
    ''' after one of those methods has returned False.
    ''' </summary>
    Private _ERR As String

    Friend ReadOnly Property ERR() As String
        Get
            ERR = _ERR
        End Get
    End Property

    ''' <summary>
    ''' Returns the rows inserted. Save_Log runs only when a row was written; across this class the
    ''' 1 sits in the second numeric slot for adds, the third for edits and the fourth for deletes.
    ''' </summary>
    Public Function AddBank(ByVal rBank As BankType) As Short
        Try


            sql = "INSERT INTO Bank(BankCode, BankName, CR) " & _
                    "VALUES(" & CSQ(rBank.BankCode) & ", " & CSQ(rBank.BankName) & "," & CStr(rBank.CreditCard) & ")"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", sql, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            ' The failure is shown to the user here rather than thrown, so callers learn of it
            ' only through the returned count.
            MessageBox.Show("Could not add new record to bank!" & vbNewLine & ex.Message, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        Return CShort(recordAffect)

    End Function

    ''' <summary>
    ''' Matches BankCode exactly and rewrites both BankName and CR; a code with no row gives 0 and
    ''' writes no log entry.
    ''' </summary>
    Public Function EditBank(ByVal rBank As BankType) As Short
        Try


            sql = "UPDATE Bank SET BankName = " & CSQ(rBank.BankName) & " ,CR = " & CStr(rBank.CreditCard) & _
                    " WHERE BankCode = " & CSQ(rBank.BankCode)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", sql, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to bank!" & vbNewLine & ex.Message, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Removes only the Bank row; this statement leaves BankBranch rows with the same BankCode in
    ''' place.
    ''' </summary>
    Public Function DeleteBank(ByVal iBankCode As String) As Short
        Try
            sql = "DELETE FROM Bank " & _
                    "WHERE BankCode = " & CSQ(iBankCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", sql, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from bank!" & vbNewLine & ex.Message, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CShort(recordAffect)
    End Function

    '-----------------------
    'START: Bank IMPORT
    '-----------------------
    Public Function AddBank_Import(ByVal record As BankType) As Boolean
        ' Import path: values are trimmed, CR is not part of the insert, nothing is logged, and
        ' errors go to ERR instead of a message box.
        Try
            sql = "INSERT INTO Bank(BankCode, BankName) " & _
                  "VALUES(" & CSQ(record.BankCode.Trim) & ", " & CSQ(record.BankName.Trim) & ")"

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                AddBank_Import = True
            Else
                AddBank_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            AddBank_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Compares RTRIM(BankCode) with the trimmed code, so a stored "B01  " still matches an input
    ''' of " B01", since both sides reduce to "B01".
    ''' </summary>
    Public Function EditBank_Import(ByVal record As BankType) As Boolean
        Try
            sql = " UPDATE Bank SET " & _
                  "BankName = " & CSQ(record.BankName.Trim) & _
                  " WHERE RTRIM(BankCode) = " & CSQ(record.BankCode.Trim)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                EditBank_Import = True
            Else
                EditBank_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            EditBank_Import = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True whenever the statement runs without an exception, even when no row matched;
    ''' only a thrown error gives False.
    ''' </summary>
    Public Function DeleteBank_Import(ByVal iBankCode As String) As Boolean
        Try
            sql = "DELETE FROM Bank " & _
                  "WHERE RTRIM(BankCode) = " & CSQ(iBankCode.Trim)

            recordAffect = Execute_NonQuery(False)
            DeleteBank_Import = True
        Catch ex As Exception
            _ERR = ex.Message
            DeleteBank_Import = False
        End Try
    End Function
    '-----------------------
    'END: Bank IMPORT
    '-----------------------

    Public Function GetBankAll() As DataSet
        ' Reads every bank, sorted by code, into a new DataSet table named "Bank"; if the read
        ' fails, the caller gets Nothing after the message box.
        Try


            sql = "SELECT BankCode, BankName, CR FROM Bank " & _
                "ORDER BY BankCode"

            Dim dsBank As New DataSet
            Fill_DataSet(dsBank, "Bank")

            GetBankAll = dsBank
        Catch ex As Exception
            MessageBox.Show("Could not read bank data!" & vbNewLine & ex.Message, _
               "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    Public Function GetBankByBankCode(ByVal iBankCode As String) As DataSet
        Try

            ' Exact-match lookup; an empty result table is returned as a normal DataSet, not
            ' treated as an error.
            sql = "SELECT BankCode, BankName, CR FROM BAnk WHERE BankCode = " & CSQ(iBankCode)
            Dim dsBank As New DataSet
            Fill_DataSet(dsBank, "Bank")

            GetBankByBankCode = dsBank
        Catch ex As Exception
            MessageBox.Show("Could not read bank data!" & vbNewLine & ex.Message, _
               "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' The empty string is set before the Try, so it is what the caller receives if the query
    ''' throws.
    ''' </summary>
    Public Function GetBankName(ByVal iBankCode As String) As String
        GetBankName = ""

        Try
            sql = "SELECT BankName FROM Bank " & _
                     "WHERE BankCode = " & CSQ(iBankCode)

            GetBankName = Execute_Scalar_String()

        Catch ex As Exception
            MessageBox.Show("Could not get bankname!" & vbNewLine & ex.Message, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Any count of 1 or more, duplicates included, gives True. An exception also gives False
    ''' without a message, so a failed query looks the same as a missing bank.
    ''' </summary>
    Friend Function Exist_Bank(ByVal iBankCode As String) As Boolean
        Try
            sql = " SELECT COUNT(BankCode) FROM Bank " & _
                            "WHERE BankCode = " & CSQ(iBankCode)

            recordAffect = Execute_Scalar_Integer(False)


            If recordAffect >= 1 Then
                Exist_Bank = True
            Else
                Exist_Bank = False
            End If
        Catch ex As Exception
            Exist_Bank = False

        End Try
    End Function

    Public Function Select_BankLookup() As DataTable
        ' Returns Nothing after the message box if the fill fails; on success, the table comes
        ' back named "Bank" with only code and name columns.
        Try
            sql = " SELECT BankCode, BankName FROM Bank"
            sql += " ORDER BY BankCode"

            Select_BankLookup = New DataTable("Bank")
            Fill_DataTable(Select_BankLookup, "Bank")
        Catch ex As Exception
            MessageBox.Show("Could not read branch data!" & vbNewLine & ex.Message, _
                "Select_BankLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_BankLookup = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills the DataSet the caller passes in rather than creating one, and adds a placeholder row
    ''' with code '-1' to the banks whose cr is false; True only means the fill ran without an
    ''' exception.
    ''' </summary>
    Friend Function Select_Bank(ByRef dsData As DataSet) As Boolean
        Select_Bank = False
        Try
            ' UNION drops duplicate rows, and the ORDER BY applies to the combined result, so the
            ' placeholder is sorted by its code along with the real banks.
            sql = " SELECT '-1' AS bankcode, '== Select Bank ==' AS bankname " & _
                  "UNION select bankcode,bankname from bank where cr = false order by bankcode"

            Fill_DataSet(dsData, "Bank")
            Select_Bank = True
        Catch ex As Exception
            Select_Bank = False
            MessageBox.Show("ERROR : " & ex.Message, "Select_Bank", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Follows the same insert, count and log sequence as AddBank, using the second numeric slot of
    ''' Save_Log.
    ''' </summary>
    Public Function AddBranch(ByVal record As BankBranchType) As Short
        Try


            sql = "INSERT INTO BankBranch(BankCode, BranchCode, BranchName)"
            sql += " VALUES("
            sql += CSQ(record.BankCode)
            sql += ", " & CSQ(record.BranchCode)
            sql += ", " & CSQ(record.BranchName)
            sql += ")"

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", sql, 0, 1, 0, 0, 0)
            End If

        Catch ex As Exception
            MessageBox.Show("Could not add new record to bank branch!" & vbNewLine & ex.Message, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Only BranchName changes; both key columns must match, so a wrong bank or branch code gives 0
    ''' and no log entry.
    ''' </summary>
    Public Function EditBranch(ByVal record As BankBranchType) As Short

        Try
            sql = "UPDATE BankBranch SET"
            sql += " BranchName = " & CSQ(record.BranchName)
            sql += " WHERE BankCode = " & CSQ(record.BankCode)
            sql += " AND BranchCode = " & CSQ(record.BranchCode)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", sql, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to bank branch!" & vbNewLine & ex.Message, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Matches BranchCode alone, so a branch code used under several banks is deleted under all of
    ''' them, and this overload writes no log entry.
    ''' </summary>
    Public Function DeleteBranch(ByVal iBranchCode As String) As Short
        Try
            sql = "DELETE FROM BankBranch" & _
                    " WHERE BranchCode = " & CSQ(iBranchCode)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record from bank branch!" & vbNewLine & ex.Message, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Narrows the delete to one bank's branch and logs it in the delete slot when at least one row
    ''' is removed.
    ''' </summary>
    Public Function DeleteBranch(ByVal iBankCode As String, ByVal iBranchCode As String) As Short
        Try
            sql = "DELETE FROM BankBranch"
            sql += " WHERE BankCode = " & CSQ(iBankCode)
            sql += " AND BranchCode = " & CSQ(iBranchCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", sql, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from bank branch!" & vbNewLine & ex.Message, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Sorted by BranchCode only, so branches of different banks are mixed together in code order.
    ''' </summary>
    Public Function GetBranchAll() As DataSet
        Try
            sql = "SELECT BranchCode, BranchName, BankCode"
            sql += " FROM BankBranch"
            sql += " ORDER BY BranchCode"

            Dim dsBranch As New DataSet
            Fill_DataSet(dsBranch, "BankBranch")

            GetBranchAll = dsBranch
        Catch ex As Exception
            MessageBox.Show("Could not read bank branch data!" & vbNewLine & ex.Message, _
               "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists one bank's branches in branch-code order, in a table named "BankBranch"; returns
    ''' Nothing after a message if the read fails.
    ''' </summary>
    Public Function GetBranchByBankCode(ByVal iBankCode As String) As DataSet
        Try
            sql = "SELECT BankCode, BranchCode, BranchName"
            sql += " FROM BankBranch"
            sql += " WHERE BankCode = " & CSQ(iBankCode)
            sql += " ORDER BY BranchCode"

            Dim dsBranch As New DataSet
            Fill_DataSet(dsBranch, "BankBranch")

            GetBranchByBankCode = dsBranch
        Catch ex As Exception
            MessageBox.Show("Could not read bank branch data!" & vbNewLine & ex.Message, _
               "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Both codes must match; the table may be empty when either code is unknown.
    ''' </summary>
    Public Function GetBranchByBankCodeByBranchCode(ByVal iBankCode As String, ByVal iBranchCode As String) As DataSet
        Try
            sql = "SELECT BankCode, BranchCode, BranchName"
            sql += " FROM BankBranch"
            sql += " WHERE BankCode = " & CSQ(iBankCode)
            sql += " AND BranchCode = " & CSQ(iBranchCode)

            Dim dsBranch As New DataSet
            Fill_DataSet(dsBranch, "BankBranch")

            GetBranchByBankCodeByBranchCode = dsBranch
        Catch ex As Exception
            MessageBox.Show("Could not read bank branch data!" & vbNewLine & ex.Message, _
               "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Searches across all banks, so one branch code can return rows belonging to several banks.
    ''' </summary>
    Public Function GetBranchByBranchCode(ByVal iBranchCode As String) As DataSet
        Try
            sql = "SELECT BankCode, BranchCode, BranchName"
            sql += " FROM BankBranch"
            sql += " WHERE BranchCode = " & CSQ(iBranchCode)

            Dim dsBranch As New DataSet
            Fill_DataSet(dsBranch, "BankBranch")

            GetBranchByBranchCode = dsBranch
        Catch ex As Exception
            MessageBox.Show("Could not read bank branch data!" & vbNewLine & ex.Message, _
               "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the empty string set before the Try if the query throws, the same default pattern as
    ''' GetBankName.
    ''' </summary>
    Public Function GetBranchName(ByVal iBankCode As String, ByVal iBranchCode As String) As String
        GetBranchName = ""
        Try
            sql = "SELECT BranchName FROM BankBranch"
            sql += " WHERE BankCode = " & CSQ(iBankCode)
            sql += " AND BranchCode = " & CSQ(iBranchCode)

            GetBranchName = Execute_Scalar_String()

        Catch ex As Exception
            MessageBox.Show("Could not get branch name!" & vbNewLine & ex.Message, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
