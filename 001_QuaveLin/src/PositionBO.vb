' Keeps a cached Position DataSet in step with the database for a list screen. Get_PositionData
' loads it and sets PositionCode as the primary key, which the Rows.Find calls in
' Delete_PositionData and UpdateDataset depend on. PositionEntry shows the entry form and, on OK,
' reloads the saved row into the caller's DataSet through UpdateDataset. FilterData only changes
' the default view's row filter.
Imports System.Data.SqlClient
Public Class PositionBO
    Dim ds As New DataSet
    Dim PositionObj As New Position

    Public Function Get_PositionData() As DataSet
        PositionObj.Select_Position(ds)
        Dim adriP(0) As DataColumn
        adriP(0) = ds.Tables("Position").Columns("PositionCode")
        ds.Tables("Position").PrimaryKey = adriP
        Return ds
    End Function

    Public Sub PositionEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String, ByRef RefCode2 As String)
        Dim f As New frmEntryPositionLevel
        f.NewRow = NewRecord
        f.PositionCode = RefCode
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefCode = f.PositionCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        f.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        ' The code is matched as a prefix first; if nothing matches, the name is searched as a
        ' substring. For example, keyword 01 matches codes starting with 01, or else names
        ' containing 01.
        dsRef.Tables("Position").DefaultView.RowFilter = "PositionCode Like '" & EscapeLikeValue(Keyword) & "*'"
        If dsRef.Tables("Position").DefaultView.Count = 0 Then
            dsRef.Tables("Position").DefaultView.RowFilter = "PositionName Like '*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub

    Public Sub Delete_PositionData(ByRef dsRef As DataSet, ByVal iPositionCode As String)
        ' Negation keeps zero as zero, so any nonzero result from Delete_Position counts as
        ' success before the cached row is removed.
        If -(PositionObj.Delete_Position(iPositionCode)) Then
            Dim drFind As DataRow = dsRef.Tables("Position").Rows.Find(iPositionCode)
            drFind.Delete()
        End If
    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iPositionCode As String, ByVal NewRecord As Boolean) As Boolean
        ' A local DataSet shadows the field, so the single-row reload leaves the cached table
        ' untouched.
        Dim ds As New DataSet
        Dim drv As DataRow
        Dim x As Boolean = True

        PositionObj.Select_Position(ds, iPositionCode)

        If ds.Tables("Position").Rows.Count > 0 Then
            Try
                drv = ds.Tables("Position").Rows(0)

                Dim dr As DataRow
                If NewRecord Then
                    dr = dsRef.Tables("Position").NewRow
                    dr("PositionCode") = drv("PositionCode")
                    dr("PositionName") = drv("PositionName")
                    dr("PositionLevel") = drv("PositionLevel")
                    dsRef.Tables("Position").Rows.Add(dr)
                Else
                    Dim ar(0) As String
                    ar(0) = iPositionCode
                    ' If the code is not in the cached table, Find returns Nothing and the
                    ' assignment below throws, ending in the Catch with False.
                    dr = dsRef.Tables("Position").Rows.Find(ar)
                    dr("PositionCode") = drv("PositionCode")
                    dr("PositionName") = drv("PositionName")
                    dr("PositionLevel") = drv("PositionLevel")
                End If
            Catch ex As Exception
                x = False
                MessageBox.Show("Could not update position row!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            x = False
        End If
        Return x

    End Function

End Class
