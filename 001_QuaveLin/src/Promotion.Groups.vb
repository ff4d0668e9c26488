' Reads and writes the promotion tables (PromGroup, PromGroupItem, CustomerPromotion, PromHeader,
' PromItem and PromStep) with one SQL statement per method, built as text. Each method first
' writes its statement into the SQL property, then calls Execute_NonQuery, Execute_Scalar_Integer,
' Execute_Scalar_String or Fill_DataSet. None of these takes the statement as an argument, so the
' assignment must come first, and two calls on one instance must not overlap. Row counts pass
' through the recordAffect member and yes/no outcomes through the Result field. Methods returning
' Short or DataSet show a message box on error, while the _Import, Exist and approval-check
' variants hide the error and return False, so a caller sees only the Boolean.
Partial Public Class Promotion
    Inherits Database
    ''' <summary>
    ''' Exposes the sSqlCmdText member under a shorter name. Assigning it is how every method below
    ''' hands its statement to the execute helpers, so it always holds the text of the last
    ''' statement built on this instance.
    ''' </summary>
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the Boolean outcome of whichever method ran last. Every method that returns it assigns
    ''' it on each path, including the Catch, before returning, so no value carries over from an
    ''' earlier call.
    ''' </summary>
    Private Result As Boolean

#Region " Public Data Declaration for Promotion  & PromoCust "
    '-------------------------------------------------------------------
    '-------------------------------------------------------------------
#End Region

#Region " Promotion function "
    '-------------------------------------------------------------------
    '-------------------------------------------------------------------
    Friend Function Exist_PromItem(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            ' Counts PromItem rows for the type and number pair, and any positive count gives
            ' True. A failed query is reported as False rather than raised, so False alone does
            ' not tell an absent promotion from a query error.
            SQL = " SELECT COUNT(PromNo) FROM PromItem WHERE PromType  = " & CSQ(xPromType) & " And PromNo = " & CSQ(xPromNo)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function
    '-------------------------------------------------------------------
    Friend Function Exist_PromStep(ByVal xPromType As String, ByVal xPromNo As String) As Boolean
        Try
            ' Same count test against PromStep, matching a step with any PromCode under that
            ' promotion type and number.
            SQL = " SELECT COUNT(PromNo) FROM PromStep WHERE PromType  = " & CSQ(xPromType) & " And PromNo = " & CSQ(xPromNo)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function
    Friend Function Exist_PromStep(ByVal xPromType As String, ByVal xPromNo As String, xPromCode As String) As Boolean
        Try
            ' This overload narrows the count to one PromCode. If type and number match but the
            ' step holds a different code, the count is 0 and the result is False, so True means
            ' that exact code is already a step.
            SQL = " SELECT COUNT(PromNo) FROM PromStep WHERE PromType  = " & CSQ(xPromType) & " And PromNo = " & CSQ(xPromNo) & " And PromCode = " & CSQ(xPromCode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function
#End Region

#Region " PromGroup "
    '-------------------------------------------------------------------
    Public Function AddPromGroup(ByVal record As PromGroupType) As Short
        Try
            ' Text fields go through CSQ, while MinimumSKU, BigUnit and EqualPackSize are appended
            ' as they are. Those three must therefore already render as SQL literals when
            ' converted to text. The Short result is the row count from Execute_NonQuery.
            SQL = "INSERT INTO PromGroup" & _
                  "(GroupCode, GroupDesc, MinimumSKU, BigUnit, EqualPackSize)" & _
                  " VALUES(" & _
                  CSQ(record.GroupCode) & ", " & _
                  CSQ(record.GroupDesc) & ", " & _
                  record.MinimumSKU & ", " & _
                  record.BigUnit & ", " & _
                  record.EqualPackSize & ")"
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could Not add New record to PromGroup!" & vbCrLf & ex.Message, "AddPromGroup",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' After an exception, recordAffect was not reassigned by this call. The value returned is
        ' then whatever the previous statement on this instance left in it, and the message box is
        ' the only sign of failure.
        Return recordAffect
    End Function
    '-------------------------------------------------------------------
    Public Function AddPromGroup_Import(ByVal record As PromGroupType) As Boolean
        Try
            ' Same insert as AddPromGroup, but no dialog is shown. Success is reported as True
            ' only when at least one row was written, so an import run is not interrupted by
            ' message boxes.
            SQL = "INSERT INTO PromGroup" & _
                  "(GroupCode, GroupDesc, MinimumSKU, BigUnit, EqualPackSize)" & _
                  " VALUES(" & _
                  CSQ(record.GroupCode) & ", " & _
                  CSQ(record.GroupDesc) & ", " & _
                  record.MinimumSKU & ", " & _
                  record.BigUnit & ", " & _
                  record.EqualPackSize & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function
    '-------------------------------------------------------------------
    Public Function EditPromGroup(ByVal record As PromGroupType) As Short
        Try
            ' GroupCode appears only as the key in the WHERE clause and is never changed. An
            ' unknown code updates 0 rows and returns 0 without raising anything; renaming a group
            ' takes a delete and an add.
            SQL = "UPDATE PromGroup" & _
                  " SET GroupDesc = " & CSQ(record.GroupDesc) & "," & _
                  " MinimumSKU = " & record.MinimumSKU & "," & _
                  " BigUnit = " & record.BigUnit & "," & _
                  " EqualPackSize = " & record.EqualPackSize
            SQL &= " WHERE GroupCode = " & CSQ(record.GroupCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could Not edit record to PromGroup!" & vbCrLf & ex.Message, "EditPromGroup",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    '-------------------------------------------------------------------
    Public Function EditPromGroup_Import(ByVal record As PromGroupType) As Boolean
        Try
            ' Returns False both when the update throws and when no row has that GroupCode, so
            ' False alone does not tell a missing group from a failed statement.
            SQL = "UPDATE PromGroup" & _
                  " SET GroupDesc = " & CSQ(record.GroupDesc) & "," & _
                  " MinimumSKU = " & record.MinimumSKU & "," & _
                  " BigUnit = " & record.BigUnit & "," & _
                  " EqualPackSize = " & record.EqualPackSize
            SQL &= " WHERE GroupCode = " & CSQ(record.GroupCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function
    '--------------------------------------------------------------------------------
    Public Function Delete_PromGroup() As Boolean
        Try
            ' Empties the whole PromGroup table with no filter. PromGroupItem rows are not touched
            ' here; Delete_PromGroupItem clears those separately.
            SQL = "DELETE FROM PromGroup"
            recordAffect = Execute_NonQuery(False)
            ' The test is >= 0 rather than > 0, so clearing a table that is already empty, with 0
            ' rows removed, still counts as success.
            If recordAffect >= 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could Not delete record from PromGroup!" & vbCrLf & ex.Message, "Delete_PromGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Result = False
        End Try
        Return Result
    End Function
    '-------------------------------------------------------------------
    Public Function DeletePromGroup(ByVal iGroupCode As String) As Short
        Try
            ' Removes one group by code but leaves its PromGroupItem rows in place.
            ' DeletePromGroupItemByGroup removes those separately.
            SQL = "DELETE FROM PromGroup"
            SQL &= " WHERE GroupCode = " & CSQ(iGroupCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could Not delete record from PromGroup!" & vbCrLf & ex.Message, "DeletePromGroup",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
#End Region

#Region " PromoCust "
    '-------------------------------------------------------------------
    Public Function AddPromoCust(ByVal record As PromoCustType) As Short
        Try
            ' Every column, DiscSeq included, goes through CSQ, unlike the numeric columns of
            ' PromGroup. There are three numbered slots each for discount by item, discount by
            ' group, free item by item and free item by group, written in the same order as the
            ' column list. Adding a column means editing both lists in step.
            SQL = " INSERT INTO CustomerPromotion" & _
                  "(CustNo, DiscSeq, PriceListNo, DiscPromByItem1, DiscPromByItem2, DiscPromByItem3," & _
                  " DiscPromByGroup1, DiscPromByGroup2, DiscPromByGroup3," & _
                  " FreeItemPromByItem1, FreeItemPromByItem2 , FreeItemPromByItem3," & _
                  " FreeItemPromByGroup1, FreeItemPromByGroup2, FreeItemPromByGroup3)" & _
                  " VALUES(" & _
                  CSQ(record.CustNo) & ", " & _
                  CSQ(record.DiscSeq) & ", " & _
                  CSQ(record.PriceListNo) & ", " & _
                  CSQ(record.DiscPromByItem1) & ", " & _
                  CSQ(record.DiscPromByItem2) & ", " & _
                  CSQ(record.DiscPromByItem3) & ", " & _
                  CSQ(record.DiscPromByGroup1) & ", " & _
                  CSQ(record.DiscPromByGroup2) & ", " & _
                  CSQ(record.DiscPromByGroup3) & ", " & _
                  CSQ(record.FreeItemPromByItem1) & ", " & _
                  CSQ(record.FreeItemPromByItem2) & ", " & _
                  CSQ(record.FreeItemPromByItem3) & ", " & _
                  CSQ(record.FreeItemPromByGroup1) & ", " & _
                  CSQ(record.FreeItemPromByGroup2) & ", " & _
                  CSQ(record.FreeItemPromByGroup3) & ")"
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could Not add New record to CustomerPromotion!" & vbCrLf & ex.Message, "AddPromoCust",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    '-------------------------------------------------------------------
    Public Function EditPromoCust(ByVal record As PromoCustType) As Short
        Try
            ' The WHERE clause matches CustNo only, and DiscSeq is among the columns being set
            ' rather than matched. Every CustomerPromotion row for that customer therefore
            ' receives the same values, and a customer with no row gives 0.
            SQL = "UPDATE CustomerPromotion" & _
                  " SET DiscSeq = " & CSQ(record.DiscSeq) & "," & _
                  " PriceListNo = " & CSQ(record.PriceListNo) & "," & _
                  " DiscPromByItem1 = " & CSQ(record.DiscPromByItem1) & "," & _
                  " DiscPromByItem2 = " & CSQ(record.DiscPromByItem2) & "," & _
                  " DiscPromByItem3 = " & CSQ(record.DiscPromByItem3) & "," & _
                  " DiscPromByGroup1 = " & CSQ(record.DiscPromByGroup1) & "," & _
                  " DiscPromByGroup2 = " & CSQ(record.DiscPromByGroup2) & "," & _
                  " DiscPromByGroup3 = " & CSQ(record.DiscPromByGroup3) & "," & _
                  " FreeItemPromByItem1 = " & CSQ(record.FreeItemPromByItem1) & "," & _
                  " FreeItemPromByItem2 = " & CSQ(record.FreeItemPromByItem2) & "," & _
                  " FreeItemPromByItem3 = " & CSQ(record.FreeItemPromByItem3) & "," & _
                  " FreeItemPromByGroup1 = " & CSQ(record.FreeItemPromByGroup1) & "," & _
                  " FreeItemPromByGroup2 = " & CSQ(record.FreeItemPromByGroup2) & "," & _
                  " FreeItemPromByGroup3 = " & CSQ(record.FreeItemPromByGroup3)
            SQL &= " WHERE CustNo = " & CSQ(record.CustNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could Not edit record to CustomerPromotion!" & vbCrLf & ex.Message, "EditPromoCust",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    '-------------------------------------------------------------------
    Public Function DeletePromoCust(ByVal iCustNo As String) As Short
        Try
            ' Removes every CustomerPromotion row for the customer number and returns how many
            ' were removed; an unknown customer gives 0.
            SQL = "DELETE FROM CustomerPromotion"
            SQL &= " WHERE CustNo = " & CSQ(iCustNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could Not delete record from CustomerPromotion!" & vbCrLf & ex.Message, "DeletePromoCust",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
#End Region

#Region " PromGroupItem "
    '--------------------------------------------------------------------------------
    Public Function AddPromGroupItem(ByVal record As PromGroupItemType) As Short
        Try
            ' MinimumOrder is appended as a raw number. No check for an existing GroupCode and
            ' ItemCode pair is made here; IsExistPromGroupItem performs that test.
            SQL = "INSERT INTO PromGroupItem" & _
                  "(GroupCode, ItemCode, MinimumOrder)" & _
                  " VALUES(" & _
                  CSQ(record.GroupCode) & ", " & _
                  CSQ(record.ItemCode) & ", " & _
                  record.MinimumOrder & ")"
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could Not add New record to PromGroupItem!" & vbCrLf & ex.Message, "AddPromGroupItem",
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    '--------------------------------------------------------------------------------
    Public Function AddPromGroupItem_Import(ByVal record As PromGroupItemType) As Boolean
        Try
            ' Import form of the insert above: no dialog, and True only when Execute_NonQuery
            ' reports at least one row written.
            SQL = "INSERT INTO PromGroupItem" & _
                  "(GroupCode, ItemCode, MinimumOrder)" & _
                  " VALUES(" & _
                  CSQ(record.GroupCode) & ", " & _
                  CSQ(record.ItemCode) & ", " & _
                  record.MinimumOrder & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function
    '--------------------------------------------------------------------------------
    Public Function EditPromGroupItem(ByVal record As PromGroupItemType) As Short
        Try
            ' Only MinimumOrder changes, and the row is located by the GroupCode and ItemCode
            ' pair. Moving an item to another group therefore takes a delete and an add.
            SQL = "UPDATE PromGroupItem" & _
                  " SET MinimumOrder = " & record.MinimumOrder & _
                  " WHERE GroupCode = " & CSQ(record.GroupCode) & _
                  " And ItemCode = " & CSQ(record.ItemCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could Not edit record to PromGroupItem!" & vbCrLf & ex.Message, "EditPromGroupItem",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    '--------------------------------------------------------------------------------
    Public Function EditPromGroupItem_Import(ByVal record As PromGroupItemType) As Boolean
        Try
            ' Import form of the update. A pair with no matching row returns False, the same as a
            ' failed statement.
            SQL = "UPDATE PromGroupItem" & _
                  " SET MinimumOrder = " & record.MinimumOrder & _
                  " WHERE GroupCode = " & CSQ(record.GroupCode) & _
                  " And ItemCode = " & CSQ(record.ItemCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function
    '--------------------------------------------------------------------------------
    Public Function Delete_PromGroupItem() As Boolean
        Try
            ' Clears every group membership at once. As with Delete_PromGroup, removing zero rows
            ' still counts as success.
            SQL = "DELETE FROM PromGroupItem"
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            MessageBox.Show("Could Not delete record from PromGroupItem!" & vbCrLf & ex.Message, "Delete_PromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Result = False
        End Try
        Return Result
    End Function
    '--------------------------------------------------------------------------------
    Public Function DeletePromGroupItemByGroup(ByVal iGroupCode As String) As Short
        Try
            ' Removes all items of one group; it is the companion to DeletePromGroup for the
            ' PromGroup row itself.
            SQL = "DELETE FROM PromGroupItem"
            SQL &= " WHERE GroupCode = " & CSQ(iGroupCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could Not delete record from PromGroupItem!" & vbCrLf & ex.Message, "DeletePromGroupItemByGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    '--------------------------------------------------------------------------------
    Public Function DeletePromGroupItemByGroupByItem(ByVal iGroupCode As String, ByVal iItemCode As String) As Short
        Try
            ' Removes a single membership that matches both codes, leaving the item's other groups
            ' and the group's other items in place.
            SQL = "DELETE FROM PromGroupItem"
            SQL &= " WHERE GroupCode = " & CSQ(iGroupCode)
            SQL &= " And ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could Not delete record from PromGroupItem!" & vbCrLf & ex.Message, "DeletePromGroupItemByGroupByItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    '--------------------------------------------------------------------------------
    Public Function IsExistPromGroupItem(ByVal iGroupCode As String, ByVal iItemCode As String) As Boolean
        ' Declared with no initial value. If the query throws, it stays Nothing, and VB's string =
        ' treats Nothing as equal to "", so after the message the method returns False.
        Dim tResult As String
        Try
            ' ItemCode is selected only as a presence marker: a scalar equal to "" or Nothing
            ' means absent, and anything else means the pair exists.
            SQL = "SELECT ItemCode"
            SQL &= " FROM PromGroupItem"
            SQL &= " WHERE GroupCode = " & CSQ(iGroupCode)
            SQL &= " And ItemCode = " & CSQ(iItemCode)
            tResult = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could Not read PromGroupItem data!" & vbCrLf & ex.Message, "IsExistPromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If tResult = "" Then
            Return False
        Else
            Return True
        End If
    End Function
    '--------------------------------------------------------------------------------
    Public Function GetGroupCodeByItem(ByVal iItemCode As String) As String
        Dim tGroupCode As String = ""
        Try
            ' There is no ORDER BY and no single-row guarantee in this query. If the item is
            ' listed under several groups, the scalar is one of their codes with no fixed choice.
            ' After an error, the initial empty string is returned.
            SQL = "SELECT GroupCode"
            SQL &= " FROM PromGroupItem"
            SQL &= " WHERE ItemCode = " & CSQ(iItemCode)
            tGroupCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could Not read PromGroupItem data!" & vbCrLf & ex.Message, "GetGroupCodeByItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return tGroupCode
    End Function
#End Region

#Region " PromGroup and PromGroupItem "
    '-------------------------------------------------------------------
    Public Function GetPromGroup() As DataSet
        Dim dsData As New DataSet
        Try
            ' The DataSet created above is returned after a failure as well, so its PromGroup
            ' table may be missing or empty; callers reading Tables("PromGroup") need to allow for
            ' that.
            SQL = "SELECT GroupCode, GroupDesc"
            SQL &= " FROM PromGroup"
            SQL &= " ORDER BY GroupCode"
            Fill_DataSet(dsData, "PromGroup")
        Catch ex As Exception
            MessageBox.Show("Could Not read promotion group data!" & vbCrLf & ex.Message, "GetPromGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        GetPromGroup = dsData
    End Function
    '-------------------------------------------------------------------
    Public Function GetPromGroup(ByVal iGroupCode As String) As DataSet
        Dim dsData As New DataSet
        Try
            ' Same two columns and table name as the overload above, filtered to rows with the
            ' given code; no ORDER BY is needed for that filter.
            SQL = "SELECT GroupCode, GroupDesc"
            SQL &= " FROM PromGroup"
            SQL &= " WHERE GroupCode = " & CSQ(iGroupCode)
            Fill_DataSet(dsData, "PromGroup")
        Catch ex As Exception
            MessageBox.Show("Could Not read promotion group data!" & vbCrLf & ex.Message, "GetPromGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        GetPromGroup = dsData
    End Function
    '-------------------------------------------------------------------
    Public Function GetPromGroupDesc(ByVal iGroupCode As String) As String
        Dim tGroupDesc As String = ""
        Try
            ' Reads just the description as a scalar. After an error, the initial empty string
            ' comes back, the same value as a blank description.
            SQL = "SELECT GroupDesc"
            SQL &= " FROM PromGroup"
            SQL &= " WHERE GroupCode = " & CSQ(iGroupCode)
            tGroupDesc = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could Not read promotion group data!" & vbCrLf & ex.Message, "GetPromGroupDesc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return tGroupDesc
    End Function
    '-------------------------------------------------------------------
    Public Function GetPromGroupItem() As DataSet
        Dim dsData As New DataSet
        Try
            ' The INNER JOIN drops memberships whose ItemCode has no Item row, so the result can
            ' hold fewer rows than PromGroupItem. The DataSet table is named PromItem, not
            ' PromGroupItem.
            SQL = "SELECT g.GroupCode, g.ItemCode, i.ItemDesc, i.PackSize, i.Price"
            SQL &= " FROM PromGroupItem g"
            SQL &= " INNER JOIN Item i ON g.ItemCode = i.ItemCode"
            SQL &= " ORDER BY g.GroupCode, g.ItemCode"
            Fill_DataSet(dsData, "PromItem")
        Catch ex As Exception
            MessageBox.Show("Could Not read promotion item data!" & vbCrLf & ex.Message, "GetPromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        GetPromGroupItem = dsData
    End Function
    '-------------------------------------------------------------------
    Public Function GetPromGroupItem(ByVal iGroupCode As String) As DataSet
        Dim dsData As New DataSet
        Try
            ' Per-group version of the join above, ordered by ItemCode only because the filter
            ' already fixes GroupCode.
            SQL = "SELECT g.GroupCode, g.ItemCode, i.ItemDesc, i.PackSize, i.Price"
            SQL &= " FROM PromGroupItem g"
            SQL &= " INNER JOIN Item i ON g.ItemCode = i.ItemCode"
            SQL &= " WHERE g.GroupCode = " & CSQ(iGroupCode)
            SQL &= " ORDER BY g.ItemCode"
            Fill_DataSet(dsData, "PromItem")
        Catch ex As Exception
            MessageBox.Show("Could Not read promotion item data!" & vbCrLf & ex.Message, "GetPromGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        GetPromGroupItem = dsData
    End Function
    '-------------------------------------------------------------------
    Friend Function Exits_BigUnit(ByVal iPromCode As String) As Boolean
        Try
            ' Reads BigUnit from PromGroup, comparing the parameter against GroupCode, so the
            ' promotion code passed in has to be a group code. The scalar goes through CV.Boolean,
            ' and any error gives False.
            SQL = " SELECT BigUnit FROM PromGroup WHERE GroupCode = " & CSQ(iPromCode)
            Result = CV.Boolean(Execute_Scalar_Integer(False))
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function
#End Region

    '-------------------------------------------------------------------
    Friend Function Select_PromItem_Group(ByRef dsData As DataSet) As DataSet
        Try
            ' Lists headers of the five type codes in the IN list, loaded into the caller's
            ' DataSet under the table name PromItem. The same object is returned, so the ByRef
            ' argument and the return value refer to one DataSet.
            SQL = " SELECT PromType,PromNo FROM PromHeader WHERE PromType IN ('DCG', 'FRG', 'DSG', 'POG', 'PUG') ORDER BY PromType,PromNo"
            Fill_DataSet(dsData, "PromItem")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion item data!" & vbCrLf & ex.Message, "Select_PromItem_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    '-------------------------------------------------------------------
    Friend Function Select_PromItem_Group(ByRef dsData As DataSet, ByVal iGroupCode As String) As DataSet
        Try
            ' Headers are linked to a group through PromItem.PromCode, which holds the group code.
            ' The subquery matches on PromType and PromNo, and the header filter still limits the result
            ' to the five listed types.
            SQL = " SELECT PromType,PromNo FROM PromHeader WHERE PromType IN ('DCG', 'FRG', 'DSG', 'POG', 'PUG') AND EXISTS (SELECT 1 FROM PromItem WHERE PromItem.PromType = PromHeader.PromType AND PromItem.PromNo = PromHeader.PromNo AND PromItem.PromCode = " & CSQ(iGroupCode) & ") ORDER BY PromType,PromNo"
            Fill_DataSet(dsData, "PromItem")
        Catch ex As Exception
            MessageBox.Show("Could not read promotion item data!" & vbCrLf & ex.Message, "Select_PromItem_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    '-------------------------------------------------------------------
    Friend Function Approved_Promotion(ByVal iPromType As String, ByVal iPromNo As String) As Boolean
        Try
            ' The Approved = 0 condition makes the update act once. Approving an already approved
            ' header updates 0 rows and returns False, and only a real change reaches Save_Log,
            ' which receives the executed SQL text.
            SQL = " UPDATE PromHeader SET Approved = 1 WHERE PromType = " & CSQ(iPromType) & " AND PromNo = " & CSQ(iPromNo) & " AND Approved = 0"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Result = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 1)
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Approved_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    '-------------------------------------------------------------------
    Friend Function Get_Approved(ByVal iPromType As String, ByVal iPromNo As String) As Boolean
        Try
            ' The scalar passes through CV.Bit into recordAffect, reusing that member as a
            ' temporary, and any positive value reads as approved. A missing header or a query
            ' error gives False, the same as an unapproved one.
            SQL = " SELECT Approved FROM PromHeader WHERE PromType = " & CSQ(iPromType) & " AND PromNo = " & CSQ(iPromNo)
            recordAffect = CV.Bit(Execute_Scalar_Integer(False))
            If recordAffect > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            Result = False
        End Try
        Return Result
    End Function
End Class
