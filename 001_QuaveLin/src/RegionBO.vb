''' <summary>
''' Keeps a local Region table in step with the database for a list screen. Get_RegionData loads the
''' table and keys it on RegionCode, which Rows.Find relies on in Delete_RegionData and
''' UpdateDataset, so it must run first. RegionEntry opens the entry dialog, and after OK,
''' UpdateDataset re-reads the saved record into the caller's table. FilterData narrows the table's
''' DefaultView, which bound controls follow.
''' </summary>
Public Class RegionBO

    Private ds As New DataSet
    Dim RegionObj As New Region

    Public Function Get_RegionData() As DataSet
        RegionObj.Select_Region_View(ds)
        Dim PK(0) As DataColumn
        PK(0) = ds.Tables("Region").Columns("RegionCode")
        ds.Tables("Region").PrimaryKey = PK
        Get_RegionData = ds
    End Function

    Public Sub RegionEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String, ByRef RefCode2 As String)
        Dim dlg As New frmEntryRegion
        dlg.NewRow = NewRecord
        dlg.RegionCode = RefCode
        If dlg.ShowDialog = DialogResult.OK Then
            ' The code is read back from the dialog, so the caller's variable and the refresh both
            ' use the code the dialog ended with.
            RefCode = dlg.RegionCode
            Call UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        dlg.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        ' First a prefix match on the code: for keyword AB the filter is RegionCode Like 'AB*'.
        dsRef.Tables("Region").DefaultView.RowFilter = "RegionCode" & " Like " & "'" & EscapeLikeValue(Keyword) & "*'"
        If dsRef.Tables("Region").DefaultView.Count = 0 Then
            ' Only when no code starts with the keyword does it fall back to a contains match,
            ' RegionDesc Like '*AB*'.
            dsRef.Tables("Region").DefaultView.RowFilter = "RegionDesc" & " Like " & "'*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub

    Public Sub Delete_RegionData(ByRef dsRef As DataSet, ByVal iRegionCode As String)
        If RegionObj.DeleteRegion(iRegionCode) Then
            ' The local row is marked deleted only after the database delete reports success.
            dsRef.Tables("Region").Rows.Find(iRegionCode).Delete()
        End If

    End Sub
    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iRegionCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim LdsRef As New DataSet
        Dim LdrRef As DataRow
        Dim blnResult As Boolean = True
        ' Re-reads the saved record, so the list shows what the database holds.
        LdsRef = RegionObj.Select_Region_View(LdsRef, iRegionCode)
        If LdsRef.Tables("Region").Rows.Count > 0 Then
            Try
                LdrRef = LdsRef.Tables("Region").Rows(0)

                If NewRecord Then
                    Dim drwRef As DataRow
                    drwRef = dsRef.Tables("Region").NewRow
                    drwRef("RegionCode") = LdrRef("RegionCode")
                    drwRef("RegionDesc") = LdrRef("RegionDesc")
                    dsRef.Tables("Region").Rows.Add(drwRef)
                Else
                    Dim drwRef As DataRow
                    Dim PK(0) As String
                    PK(0) = iRegionCode
                    ' With no row under this code, Find returns Nothing, the next line throws, and
                    ' the Catch shows the message and returns False.
                    drwRef = dsRef.Tables("Region").Rows.Find(PK)
                    drwRef("RegionCode") = LdrRef("RegionCode")
                    drwRef("RegionDesc") = LdrRef("RegionDesc")
                End If
            Catch ex As Exception
                blnResult = False
                MessageBox.Show("Could not update Region row!" & vbNewLine & ex.Message, _
                 "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            blnResult = False
        End If
        Return blnResult
    End Function
End Class
