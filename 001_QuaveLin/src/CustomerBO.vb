''' <summary>
''' Keeps the Customer list of frmListView in step with the database. Used by frmListView, its
''' DeleteEntry included; the queries are those of Customer.
''' </summary>
Public Class CustomerBO
    ''' <summary>
    ''' Each Get function fills and returns this same DataSet instance, so a later load goes into
    ''' the DataSet an earlier caller still holds.
    ''' </summary>
    Private ds As New DataSet
    Private CustObj As New Customer

    Public Function GetCustomerData_Privince_Amphur(ByVal xBranchCode As String, ByVal iProvince As String, ByVal iAmphur As String, ByVal _IsDisplayHolding As Boolean, Optional ByVal xSearchText As String = "") As DataSet
        CustObj.Select_Customer_ListView_ByProvince_Amphur(ds, xBranchCode, iProvince, iAmphur, _IsDisplayHolding, xSearchText)
        Return ds
    End Function

    Public Function GetCustomerData_TripGroup_ShopType(ByVal xBranchCode As String, ByVal iShopType As String, ByVal iTripGroup As String, ByVal _IsDisplayHolding As Boolean, Optional ByVal xSearchText As String = "") As DataSet
        CustObj.Select_Customer_ListView_ByShopType_TripGroup(ds, xBranchCode, iShopType, iTripGroup, _IsDisplayHolding, xSearchText)
        Return ds
    End Function

    Public Function Get_CustomerData_Filter(ByVal xFilter As String) As DataSet
        CustObj.Select_Customer_Filter_ListView(ds, xFilter)
        Return ds
    End Function

    ''' <summary>
    ''' The caller's DataSet is filled through the ByRef argument, and the Boolean from Customer is
    ''' passed back unchanged.
    ''' </summary>
    Public Function Select_All_for_IsImage(ByRef dsData As DataSet, ByVal xBranchCode As String) As Boolean
        Return CustObj.Select_Customer_All_for_IsImage(dsData, xBranchCode)
    End Function

    Public Function Update_Flag_Image(ByVal xCustNo As String, ByVal xFlag As String) As Boolean
        Return CustObj.Update_Flag_Image(xCustNo, xFlag)
    End Function

    Public Sub DeleteCustomerData(ByRef dsRef As DataSet, ByVal iCustNo As String)
        ' The list row goes only when the database delete removed a row.
        If CustObj.DeleteCustomer(iCustNo) > 0 Then
            ' Rows.Find needs a primary key on CustNo in the list's Customer table, or it throws.
            ' A code that is not in the loaded list gives Nothing and is skipped, so only the
            ' database row goes. Delete marks a loaded row Deleted, or drops it outright if it was
            ' only Added.
            Dim dr As DataRow = dsRef.Tables("Customer").Rows.Find(iCustNo)
            If dr IsNot Nothing Then dr.Delete()
        End If
    End Sub

    Public Sub CustomerEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim frmRef As New frmEntryCustomer
        frmRef.NewRow = NewRecord
        frmRef.CustNo = RefCode
        ' Only an OK close reads the code back into the ByRef RefCode and refreshes the list. The
        ' caller can then select the saved row, for instance a new customer's number set in the
        ' form. A cancel leaves both untouched.
        If frmRef.ShowDialog() = DialogResult.OK Then
            RefCode = frmRef.CustNo
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is released
        ' here after its values are read.
        frmRef.Dispose()
    End Sub

    ''' <summary>
    ''' Rereads the saved customer with the list's own columns and puts it into the list. A list
    ''' whose Load Data has not been pressed has no rows to update.
    ''' </summary>
    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iCustNo As String, ByVal NewRecord As Boolean) As Boolean
        Dim dsTx As New DataSet
        Dim retValue As Boolean = False
        CustObj.Select_Customer_Filter_ListView(dsTx, iCustNo)
        ' Returns False with no message when the query gave no table or the list has no Customer
        ' table.
        If dsTx.Tables.Count = 0 OrElse dsRef Is Nothing OrElse dsRef.Tables("Customer") Is Nothing Then Return False
        Try
            For Each drTmp As DataRow In dsTx.Tables(0).Rows
                ' Rows whose trimmed CustNo differs from the trimmed iCustNo are skipped, so only
                ' an exact match is copied; " C01 " matches "C01".
                If CV.String(drTmp("CustNo")).Trim <> iCustNo.Trim Then Continue For
                Dim drTx As DataRow = dsRef.Tables("Customer").Rows.Find(drTmp("CustNo"))
                If drTx Is Nothing Then
                    drTx = dsRef.Tables("Customer").NewRow
                End If
                For Each dc As DataColumn In dsTx.Tables(0).Columns
                    ' Only columns that the list table also has, and that are not ReadOnly, are
                    ' copied, so read-only list columns keep their own values.
                    If dsRef.Tables("Customer").Columns.Contains(dc.ColumnName) AndAlso Not dsRef.Tables("Customer").Columns(dc.ColumnName).ReadOnly Then
                        drTx(dc.ColumnName) = drTmp(dc.ColumnName)
                    End If
                Next
                ' A row from NewRow stays Detached until added, while a found row is already in
                ' the table. The row is therefore added only when it was not found, whatever
                ' NewRecord says.
                If drTx.RowState = DataRowState.Detached Then dsRef.Tables("Customer").Rows.Add(drTx)
                retValue = True
                ' Stops after the first matching row, so at most one list row changes per call.
                Exit For
            Next
        Catch ex As Exception
            retValue = False
            MessageBox.Show("Could not update customer row!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return retValue
    End Function

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim safeKeyword As String = EscapeLikeValue(Keyword)
        ' First tries a prefix match on the code. Only when nothing matches does it fall back to a
        ' substring match on the name. With "AB", codes starting "AB" are shown; if none exist,
        ' names containing "AB" are shown. The filter stays on the view until the next call.
        dsRef.Tables("Customer").DefaultView.RowFilter = "CustNo Like '" & safeKeyword & "*'"
        If dsRef.Tables("Customer").DefaultView.Count = 0 Then
            dsRef.Tables("Customer").DefaultView.RowFilter = "CustName Like '*" & safeKeyword & "*'"
        End If
    End Sub
End Class
