' Reads and writes product groups, the items listed under each group, and the group assigned to
' each salesman, all through SQL text built in this class and run by inherited Database helpers.
' Each method assigns its statement to sSQL, which stores it in the inherited sSqlCmdText field.
' It then calls Fill_DataSet, Execute_Reader, Execute_Scalar_Integer or Execute_NonQuery, none of
' which takes a statement argument, so the assignment must come first. Get_ProductGroup fills a
' ProductGroupRecord, and its IsRecord flag then makes Save_ProductGroup choose UPDATE or INSERT.
' Every method catches its own exceptions, shows them in a message box captioned with a method
' name, and reports failure by returning False.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms


Public Class ProductGroup
    Inherits Database
    ''' <summary>
    ''' Holds no value of its own but routes to the inherited sSqlCmdText field, so whichever method
    ''' assigned it last decides what the next inherited call runs.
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
    ''' Row image of ProductGroup used by Get_ProductGroup and Save_ProductGroup; IsRecord tells
    ''' whether the row already existed when it was read.
    ''' </summary>
    Structure ProductGroupRecord
        Friend IsRecord As String
        Friend GroupCode As String
        Friend GroupDesc As String
        Friend CompanyID As String
        Friend BranchCode As String
    End Structure
    ''' <summary>
    ''' Pairs a group with one item code as stored in ProductGroupDetail; Save_ProductGroupDetail
    ''' takes the same values as separate arguments instead.
    ''' </summary>
    Structure ProductGroupDetailRecord
        Friend IsRecord As String
        Friend GroupCode As String
        Friend ItemCode As String
    End Structure

    ''' <summary>
    ''' Loads every group, ordered by code, into the ProductGroup table of the caller's DataSet; the
    ''' overload below limits the result to one code.
    ''' </summary>
    Friend Function Select_ProductGroup_ListView(ByRef dsData As DataSet) As Boolean
        Try
            sSQL = " SELECT GroupCode, GroupDesc FROM ProductGroup ORDER BY GroupCode"
            Fill_DataSet(dsData, "ProductGroup")
            Select_ProductGroup_ListView = True
        Catch ex As Exception
            Select_ProductGroup_ListView = False
            MessageBox.Show(ex.Message, "Select_ProductGroup_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function Select_ProductGroup_ListView(ByRef dsData As DataSet, ByVal iGroupCode As String) As Boolean
        Try
            sSQL = " SELECT GroupCode, GroupDesc FROM ProductGroup WHERE GroupCode = " & CSQ(iGroupCode) & " ORDER BY GroupCode"
            Fill_DataSet(dsData, "ProductGroup")
            Select_ProductGroup_ListView = True
        Catch ex As Exception
            Select_ProductGroup_ListView = False
            MessageBox.Show(ex.Message, "Select_ProductGroup_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns True whenever the query ran, whether or not a row was found, so callers must check
    ''' IsRecord to learn if the group exists.
    ''' </summary>
    Friend Function Get_ProductGroup(ByRef rProductGroup As ProductGroupRecord, ByVal xGroupCode As String) As Boolean
        Try
            sSQL = " SELECT GroupCode,GroupDesc,CompanyID,BranchCode FROM ProductGroup WHERE GroupCode = " & CSQ(xGroupCode)
            Execute_Reader()
            Select Case Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rProductGroup.IsRecord = True
                        rProductGroup.GroupCode = CV.String(Odbc_Dr("GroupCode"))
                        rProductGroup.GroupDesc = CV.String(Odbc_Dr("GroupDesc"))
                        rProductGroup.CompanyID = CV.String(Odbc_Dr("CompanyID"))
                        rProductGroup.BranchCode = CV.String(Odbc_Dr("BranchCode"))
                    Else
                        rProductGroup.IsRecord = False
                        rProductGroup.GroupCode = xGroupCode
                        rProductGroup.GroupDesc = ""
                        rProductGroup.CompanyID = ""
                        rProductGroup.BranchCode = ""
                    End If
                    ' The reader is closed after either branch, once the single row has been
                    ' examined.
                    Odbc_Dr.Close()
            End Select
            Get_ProductGroup = True
        Catch ex As Exception
            Get_ProductGroup = False
            MessageBox.Show(ex.Message, "Get_ProductGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function Select_ProductGroupDetail(ByRef dsData As DataSet, ByVal xGroupCode As String) As Boolean
        Try
            ' Joins to Item so each detail row also carries ItemDesc; a detail whose item code has
            ' no matching Item row is left out by the inner join.
            sSQL = " SELECT D.GroupCode,D.ItemCode,Item.ItemDesc FROM ProductGroupDetail D INNER JOIN Item ON D.ItemCode = Item.ItemCode WHERE D.GroupCode = " & CSQ(xGroupCode) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "ProductGroupDetail")
            Select_ProductGroupDetail = True
        Catch ex As Exception
            Select_ProductGroupDetail = False
            MessageBox.Show(ex.Message, "Select_ProductGroupDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Counts salesmen assigned to the group, so a count of 2 gives True and 0 gives False; a query
    ''' error also gives False, after the message box.
    ''' </summary>
    Friend Function Exist_Salesman(ByVal xGroupCode As String) As Boolean
        Try
            sSQL = " SELECT COUNT(SalesNo) FROM Sales  WHERE GroupCode = " & CSQ(xGroupCode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Exist_Salesman = True
            Else
                Exist_Salesman = False
            End If
        Catch ex As Exception
            Exist_Salesman = False
            MessageBox.Show(ex.Message, "Exist_Salesman", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Succeeds only when at least one ProductGroup row was removed, so deleting an unknown code
    ''' returns False.
    ''' </summary>
    Friend Function Delete_ProductGroup(ByVal xGroupCode As String) As Boolean
        Try
            sSQL = " DELETE FROM ProductGroup WHERE GroupCode = " & CSQ(xGroupCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                Delete_ProductGroup = True
            Else
                Delete_ProductGroup = False
            End If
        Catch ex As Exception
            Delete_ProductGroup = False
            MessageBox.Show(ex.Message, "Delete_ProductGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Accepts zero deleted rows as success, so a group with no detail items still counts as
    ''' cleared.
    ''' </summary>
    Friend Function Delete_ProductGroupDetail(ByVal xGroupCode As String) As Boolean
        Try
            sSQL = " DELETE FROM ProductGroupDetail WHERE GroupCode = " & CSQ(xGroupCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 0 Then
                Delete_ProductGroupDetail = True
            Else
                Delete_ProductGroupDetail = False
            End If
        Catch ex As Exception
            Delete_ProductGroupDetail = False
            MessageBox.Show(ex.Message, "Delete_ProductGroupDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' IsRecord, normally set by Get_ProductGroup, selects UPDATE of the existing row or INSERT of
    ''' a new one; the update never changes GroupCode itself.
    ''' </summary>
    Friend Function Save_ProductGroup(ByVal rProductGroup As ProductGroupRecord) As Boolean
        Try
            If rProductGroup.IsRecord Then
                sSQL = " UPDATE ProductGroup SET GroupDesc = " & CSQ(rProductGroup.GroupDesc) & ",CompanyID = " & CSQ(rProductGroup.CompanyID) & ",BranchCode = " & CSQ(rProductGroup.BranchCode) & " WHERE GroupCode = " & CSQ(rProductGroup.GroupCode)
            Else
                sSQL = " INSERT INTO ProductGroup(GroupCode,GroupDesc,CompanyID,BranchCode) VALUES( " & CSQ(rProductGroup.GroupCode) & "," & CSQ(rProductGroup.GroupDesc) & "," & CSQ(rProductGroup.CompanyID) & "," & CSQ(rProductGroup.BranchCode) & ")"
            End If
            recordAffect = Execute_NonQuery(False)
            ' Logs only when a row changed. Insert and update set different numeric flags in the
            ' Save_Log call, the second argument for insert and the third for update, and the
            ' logged text is the exact statement just run.
            If recordAffect > 0 Then
                Save_ProductGroup = True
                If rProductGroup.IsRecord Then
                    Save_Log(CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
                Else
                    Save_Log(CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
                End If
            Else
                Save_ProductGroup = False
            End If
        Catch ex As Exception
            Save_ProductGroup = False
            MessageBox.Show(ex.Message, "Save_ProductGroupDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Always inserts a new detail row; xis_record does not change the SQL, only which flag
    ''' Save_Log receives.
    ''' </summary>
    Friend Function Save_ProductGroupDetail(ByVal xis_record As Boolean, ByVal xGroupCode As String, ByVal xItemCode As String) As Boolean
        Try
            sSQL = " INSERT INTO ProductGroupDetail(GroupCode,ItemCode) VALUES( " & CSQ(xGroupCode) & "," & CSQ(xItemCode) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_ProductGroupDetail = True
                If xis_record Then
                    Save_Log(CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
                Else
                    Save_Log(CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
                End If
            Else
                Save_ProductGroupDetail = False
            End If
        Catch ex As Exception
            Save_ProductGroupDetail = False
            MessageBox.Show(ex.Message, "Save_ProductGroupDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function Select_ProductGroup_Combobox_Select(ByRef dsData As DataSet) As Boolean
        Try
            ' The placeholder row is joined to the real groups by UNION, and the trailing ORDER BY
            ' sorts the whole result. Its code begins with a space, which sorts ahead of letters
            ' and digits in ASCII-based orderings, so the prompt normally appears first.
            sSQL = " SELECT ' #0Select' AS GroupCode, '== Select Product Group ==' AS GroupDesc UNION"
            ' MySQL treats + as numeric addition, so string joining uses CONCAT there, while other
            ' drivers get the + form; either way a group coded A1 described Tools displays as "A1
            ' Tools" with two spaces.
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    sSQL &= " SELECT GroupCode, CONCAT(GroupCode, '  ', GroupDesc) AS GroupDesc"
                Case Else
                    sSQL &= " SELECT GroupCode, (GroupCode + '  ' + GroupDesc) AS GroupDesc"
            End Select
            sSQL &= " FROM ProductGroup ORDER BY GroupCode"
            Fill_DataSet(dsData, "ProductGroup")
            Select_ProductGroup_Combobox_Select = True
        Catch ex As Exception
            Select_ProductGroup_Combobox_Select = False
            MessageBox.Show(ex.Message, "Select_ProductGroup_Combobox_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Lists all salesmen with their current group; the overload below restricts the list to one
    ''' group, and both fill the Salesman table.
    ''' </summary>
    Friend Function Select_Salesman(ByRef dsData As DataSet) As Boolean
        Try
            sSQL = " SELECT SalesNo,SalesName,GroupCode FROM Sales ORDER BY SalesNo"
            Fill_DataSet(dsData, "Salesman")
            Select_Salesman = True
        Catch ex As Exception
            Select_Salesman = False
            MessageBox.Show(ex.Message, "Select_Salesman", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function Select_Salesman(ByRef dsData As DataSet, ByVal xGroupCode As String) As Boolean
        Try
            sSQL = " SELECT SalesNo,SalesName,GroupCode FROM Sales WHERE GroupCode = " & CSQ(xGroupCode) & " ORDER BY SalesNo"
            Fill_DataSet(dsData, "Salesman")
            Select_Salesman = True
        Catch ex As Exception
            Select_Salesman = False
            MessageBox.Show(ex.Message, "Select_Salesman", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Moves one salesman to the given group; returns False when no salesman has that number, and
    ''' logs with the update flag only on success.
    ''' </summary>
    Friend Function Save_Salesman(ByVal xGroupCode As String, ByVal xSalesNo As String) As Boolean
        Try
            sSQL = " UPDATE Sales SET GroupCode = " & CSQ(xGroupCode) & " WHERE SalesNo = " & CSQ(xSalesNo)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Save_Salesman = True
                Save_Log(CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
            Else
                Save_Salesman = False
            End If
        Catch ex As Exception
            Save_Salesman = False
            MessageBox.Show(ex.Message, "Save_Salesman", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Unassigns every salesman in the group by setting GroupCode to an empty string; returns
    ''' False, without logging, when no salesman was in the group.
    ''' </summary>
    Friend Function Update_Salesman_ClearGroupCde(ByVal xGroupCode As String) As Boolean
        Try
            sSQL = " UPDATE Sales SET GroupCode = '' WHERE GroupCode = " & CSQ(xGroupCode)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Update_Salesman_ClearGroupCde = True
                Save_Log(CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
            Else
                Update_Salesman_ClearGroupCde = False
            End If
        Catch ex As Exception
            Update_Salesman_ClearGroupCde = False
            MessageBox.Show(ex.Message, "Save_Salesman", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
