''' <summary>
''' Keeps the Employee list of frmListView in step with the database. Used by frmListView, its
''' DeleteEntry included; reads and writes through Employee.
''' </summary>
Public Class EmployeeBO
    ''' <summary>
    ''' Get_EmployeeData fills and returns this one instance each time.
    ''' </summary>
    Private ds As New DataSet
    Private EmployeeObj As New Employee

    Public Function Get_EmployeeData() As DataSet
        EmployeeObj.Select_Employee_ListView(ds)
        ' Sets EmpCode as the key, so Rows.Find works in Delete_EmployeeData and UpdateDataset.
        Dim key(0) As DataColumn
        key(0) = ds.Tables("Employee").Columns("EmpCode")
        ds.Tables("Employee").PrimaryKey = key
        Return ds
    End Function

    Public Sub Delete_EmployeeData(ByRef dsRef As DataSet, ByVal iEmpCode As String)
        ' Unlike the other lists, the delete result here is a Boolean, not a row count. The Find
        ' result is used directly, so the code must be in the loaded list.
        If EmployeeObj.Delete_Employee(iEmpCode) Then
            dsRef.Tables("Employee").Rows.Find(iEmpCode).Delete()
        End If
    End Sub

    Public Sub EmployeeEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String, ByRef RefCode2 As String)
        Dim f As New frmEntryEmployee
        f.NewRow = NewRecord
        f.EmployeeCode = RefCode
        ' Only OK reads the code back into RefCode and refreshes the list; a cancel changes
        ' nothing.
        If f.ShowDialog = DialogResult.OK Then
            RefCode = f.EmployeeCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Rereads the saved employee with the list's columns and puts it into the list.
    ''' </summary>
    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iEmpCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim dsTx As New DataSet
        Dim retValue As Boolean = True
        ' Rereads the saved employee by code; the first returned row is the one copied.
        EmployeeObj.Select_Employee_ListView(dsTx, iEmpCode)
        If dsTx.Tables.Count > 0 AndAlso dsTx.Tables(0).Rows.Count > 0 Then
            Try
                Dim drTmp As DataRow = dsTx.Tables(0).Rows(0)
                Dim drTx As DataRow
                If NewRecord Then
                    drTx = dsRef.Tables("Employee").NewRow
                Else
                    drTx = dsRef.Tables("Employee").Rows.Find(iEmpCode)
                End If
                For Each dc As DataColumn In dsTx.Tables(0).Columns
                    ' Each column the list also has is copied. Read-only columns are not skipped
                    ' here, so writing one throws and ends in the Catch. A missing row on edit
                    ' fails the same way.
                    If dsRef.Tables("Employee").Columns.Contains(dc.ColumnName) Then drTx(dc.ColumnName) = drTmp(dc.ColumnName)
                Next
                ' The new row is filled before Add, so its EmpCode key is set when it enters the
                ' table.
                If NewRecord Then dsRef.Tables("Employee").Rows.Add(drTx)
            Catch ex As Exception
                retValue = False
                MessageBox.Show("Could not update employee row!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            retValue = False
        End If
        Return retValue
    End Function

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim safeKeyword As String = EscapeLikeValue(Keyword)
        ' Tries a code prefix first, then falls back to the name anywhere.
        dsRef.Tables("Employee").DefaultView.RowFilter = "EmpCode Like '" & safeKeyword & "*'"
        If dsRef.Tables("Employee").DefaultView.Count = 0 Then
            dsRef.Tables("Employee").DefaultView.RowFilter = "EmpName Like '*" & safeKeyword & "*'"
        End If
    End Sub
End Class
