''' <summary>
''' Keeps the CustomerGroup list of frmListView in step with the database. Used by frmListView,
''' its DeleteEntry included; reads and writes through CustomerGroup.
''' </summary>
Public Class CustomerGroupBO
    ''' <summary>
    ''' Replaced by the DataSet that GetCustomerGroup returns on each load.
    ''' </summary>
    Private ds As New DataSet
    Private CustGroupObj As New CustomerGroup

    Public Function GetCustomerGroupData() As DataSet
        ds = CustGroupObj.GetCustomerGroup()
        ' The GroupCode key lets Rows.Find in DeleteCustomerGroupData and UpdateDataset look rows
        ' up by code.
        Dim key(0) As DataColumn
        key(0) = ds.Tables("CustomerGroup").Columns("GroupCode")
        ds.Tables("CustomerGroup").PrimaryKey = key
        Return ds
    End Function

    Public Sub DeleteCustomerGroupData(ByRef dsRef As DataSet, ByVal iGroupCode As String)
        If CustGroupObj.DeleteCustomerGroup(iGroupCode) > 0 Then
            ' The Find result is used directly, so the deleted code must be a row of the loaded
            ' list.
            dsRef.Tables("CustomerGroup").Rows.Find(iGroupCode).Delete()
        End If
    End Sub

    ''' <summary>
    ''' No entry screen holds customer groups, so code and name are asked for in input boxes. An
    ''' empty answer cancels.
    ''' </summary>
    Public Sub CustomerGroupEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim record As New CustomerGroup.CustomerGroupType
        record.GroupCode = RefCode
        ' An edit keeps the code from RefCode and asks only for the name. A new record asks for
        ' the code first, and a blank or cancelled box (InputBox gives "") stops before anything
        ' is saved.
        If NewRecord Then
            record.GroupCode = InputBox(LanguageRM.Get_Language("Group Code"), "CustomerGroup", "").Trim
            If record.GroupCode = "" Then Exit Sub
        End If
        Dim oldName As String = ""
        ' The stored name fills the box, so pressing OK without typing saves the same name.
        If Not NewRecord Then oldName = CustGroupObj.GetGroupName(record.GroupCode)
        record.GroupName = InputBox(LanguageRM.Get_Language("Group Name"), "CustomerGroup", oldName).Trim
        If record.GroupName = "" Then Exit Sub

        ' Holds the count returned by Add or Edit; only a positive count hands the code back and
        ' refreshes the list.
        Dim i As Short
        If NewRecord Then
            i = CustGroupObj.AddCustomerGroup(record)
        Else
            i = CustGroupObj.EditCustomerGroup(record)
        End If
        If i > 0 Then
            RefCode = record.GroupCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iGroupCode As String, ByVal NewRecord As Boolean) As Boolean
        ' The saved group is reread by its code and only the first returned row is used.
        Dim dsTx As DataSet = CustGroupObj.GetCustomerGroup(iGroupCode)
        Dim retValue As Boolean = True
        If dsTx IsNot Nothing AndAlso dsTx.Tables(0).Rows.Count > 0 Then
            Try
                Dim drTmp As DataRow = dsTx.Tables(0).Rows(0)
                Dim drTx As DataRow
                ' A new row whose GroupCode is already in the keyed table throws on Add. An edited
                ' code not in the list makes Find return Nothing and the assignment throw. Either
                ' way the Catch shows a message and returns False.
                If NewRecord Then
                    drTx = dsRef.Tables("CustomerGroup").NewRow
                    drTx("GroupCode") = drTmp("GroupCode")
                    drTx("GroupName") = drTmp("GroupName")
                    dsRef.Tables("CustomerGroup").Rows.Add(drTx)
                Else
                    drTx = dsRef.Tables("CustomerGroup").Rows.Find(iGroupCode)
                    drTx("GroupCode") = drTmp("GroupCode")
                    drTx("GroupName") = drTmp("GroupName")
                End If
            Catch ex As Exception
                retValue = False
                MessageBox.Show("Could not update customer group row!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            retValue = False
        End If
        Return retValue
    End Function

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim safeKeyword As String = EscapeLikeValue(Keyword)
        ' Same two-step search as the other lists: a code prefix first, then the name anywhere.
        dsRef.Tables("CustomerGroup").DefaultView.RowFilter = "GroupCode Like '" & safeKeyword & "*'"
        If dsRef.Tables("CustomerGroup").DefaultView.Count = 0 Then
            dsRef.Tables("CustomerGroup").DefaultView.RowFilter = "GroupName Like '*" & safeKeyword & "*'"
        End If
    End Sub
End Class
