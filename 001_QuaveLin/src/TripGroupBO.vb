''' <summary>
''' Keeps an in-memory TripGroup table in step with the database for a maintenance screen.
''' GetTripGroupData loads the table into the class DataSet and keys it on GroupCode, which the
''' Rows.Find calls in DeleteTripGroupData and UpdateDataset rely on. TripGroupEntry shows the entry
''' dialog and, on OK, rereads the saved row by its code. It then copies that row into the caller's
''' DataSet, either adding it or overwriting the existing row. FilterData narrows the table's
''' DefaultView, first by code prefix and then by name substring.
''' </summary>
Public Class TripGroupBO
    ''' <summary>
    ''' DataSet that GetTripGroupData fills and returns; callers pass it back later as dsRef.
    ''' </summary>
    Dim ds As New DataSet
    Private TripGroupObj As TripGroup

    Public Sub New()
        MyBase.New()

        TripGroupObj = New TripGroup

    End Sub

    Public Function GetTripGroupData() As DataSet
        'Load data from database
        ds.Tables.Add(TripGroupObj.GetTripGroup())

        'Define the primary key
        Dim pk(1) As DataColumn
        pk(0) = ds.Tables("TripGroup").Columns("GroupCode")
        ds.Tables("TripGroup").PrimaryKey = pk

        Return ds
    End Function

    Public Sub DeleteTripGroupData(ByRef dsRef As DataSet, ByVal iGroupCode As String)
        '-- Delete data at database
        Dim rowseffect As Integer = TripGroupObj.DeleteTripGroup(iGroupCode)

        ' The local row is removed only when the database reports at least one affected row, so a
        ' delete that changes nothing leaves the grid as it was.
        If rowseffect > 0 Then
            '-- Delete data at dataset 
            dsRef.Tables("TripGroup").Rows.Find(iGroupCode).Delete()
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the database has no row for the code, or when copying throws. A message
    ''' box appears only in the second case.
    ''' </summary>
    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iGroupCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim tb As New DataTable
        Dim rowThis As DataRow
        Dim blnSuccess As Boolean = True

        '-- Get a trip group row from database
        tb = TripGroupObj.GetTripGroup(iGroupCode)

        '-- Copy a trip group row from database to dataset
        If tb.Rows.Count > 0 Then
            Try
                rowThis = tb.Rows(0)

                Dim rowTripGroup As DataRow
                ' NewRecord chooses between appending a fresh row and overwriting the row found by
                ' primary key, so for an edit the code must already be present in dsRef.
                If NewRecord Then
                    '-- Adding new trip group code
                    rowTripGroup = dsRef.Tables("TripGroup").NewRow()

                    rowTripGroup("GroupCode") = rowThis("GroupCode")
                    rowTripGroup("GroupName") = rowThis("GroupName")
                    rowTripGroup("BranchCode") = rowThis("BranchCode")
                    rowTripGroup("BranchName") = rowThis("BranchName")

                    dsRef.Tables("TripGroup").Rows.Add(rowTripGroup)
                Else
                    '-- Editing existing trip group code
                    rowTripGroup = dsRef.Tables("TripGroup").Rows.Find(iGroupCode)

                    rowTripGroup("GroupCode") = rowThis("GroupCode")
                    rowTripGroup("GroupName") = rowThis("GroupName")
                    rowTripGroup("BranchCode") = rowThis("BranchCode")
                    rowTripGroup("BranchName") = rowThis("BranchName")

                End If

            Catch ex As Exception
                blnSuccess = False      '-- Error
                MessageBox.Show("Could not update TripGroup row!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            '-- Can't update the dataset
            blnSuccess = False
        End If

        Return blnSuccess
    End Function

    Public Sub TripGroupEntry(ByRef dsRef As DataSet, _
                     ByVal NewRecord As Boolean, _
                     ByRef RefCode As String)

        Dim oEntryTripGroupForm As New frmMaintainTripGroup

        oEntryTripGroupForm.NewRow = NewRecord
        oEntryTripGroupForm.GroupCode = RefCode

        If oEntryTripGroupForm.ShowDialog() = DialogResult.OK Then
            ' The code is read back from the form because UpdateDataset rereads the row by the
            ' code the dialog ends with, and the caller sees that code through ByRef.
            RefCode = oEntryTripGroupForm.GroupCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        oEntryTripGroupForm.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        '-- Filter data
        '-- Search by code
        dsRef.Tables("TripGroup").DefaultView.RowFilter = "GroupCode Like '" & EscapeLikeValue(Keyword) & "*'"
        ' A code prefix match comes first: keyword 'A1' filters on 'A1*'. Only when that matches
        ' nothing does the filter switch to GroupName containing the keyword ('*A1*'), so a
        ' keyword matching any code never searches names.
        If dsRef.Tables("TripGroup").DefaultView.Count = 0 Then
            '-- Search by name
            dsRef.Tables("TripGroup").DefaultView.RowFilter = "GroupName Like '*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub


End Class
