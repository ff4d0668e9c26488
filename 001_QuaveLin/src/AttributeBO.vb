' Manages attribute table headers held in a DataSet table named AttributeTable, keyed on
' TableCode. Select_AttributeData loads the table. When the entry form returns OK, Attribute_Entry
' calls Update_Dataset, which copies the saved header from the database into the local table.
' Delete_AttributeData refuses when the table is in use; otherwise it deletes the table's
' attribute data, then the header, and removes the local row only when the header delete succeeds.
' Filter_Data searches by code prefix and falls back to description.
Imports System.Data
Imports System.Data.SqlClient
Public Class AttributeBO
    Dim ds As DataSet = New DataSet
    Dim AttrObj As Attribute = New Attribute

    Public Function Select_AttributeData() As DataSet
        AttrObj.Select_Attribute_Table_ListView(ds)

        Dim PrimaryKeyColumns(1) As DataColumn
        PrimaryKeyColumns(0) = ds.Tables("AttributeTable").Columns("TableCode")
        ds.Tables("AttributeTable").PrimaryKey = PrimaryKeyColumns

        Return ds
    End Function

    Public Sub Delete_AttributeData(ByRef dsRef As System.Data.DataSet, ByVal iTableCode As String)


        ' A table already referenced elsewhere is not deleted at all. The user is told, and
        ' nothing in the database or the DataSet changes.
        If AttrObj.Exist_Attribute_Table(iTableCode) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot delete the data because it has been used by other objects."), "Exist Attribute", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        Else
            ' The attribute data belonging to the table is deleted before the table record itself.
            AttrObj.Delete_Attribute_Data(iTableCode)
        End If

        Dim DeleteCheck As Boolean = AttrObj.Delete_Attribute_Table(iTableCode)
        If Not DeleteCheck Then Exit Sub
        dsRef.Tables("AttributeTable").Rows.Find(iTableCode).Delete()
    End Sub

    ''' <summary>
    ''' This is private, so it only runs from Attribute_Entry after the form returns OK.
    ''' </summary>
    Private Function Update_Dataset(ByRef dsRef As System.Data.DataSet, ByVal iTableCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim RowCount As Integer
        Dim dsAttribute As DataSet = New DataSet
        Dim RowSource As DataRow
        Dim NewRow As DataRow
        Dim bRet As Boolean = True

        ' Fills a separate DataSet, so the cached table changes only through the copy below.
        AttrObj.Select_Attribute_Table(dsAttribute, iTableCode)
        RowCount = dsAttribute.Tables(0).Rows.Count

        If RowCount > 0 Then
            Try
                RowSource = dsAttribute.Tables(0).Rows(0)

                If NewRecord Then
                    NewRow = dsRef.Tables("AttributeTable").NewRow()
                    NewRow("TableCode") = RowSource("TableCode")
                    NewRow("TableDesc") = RowSource("TableDesc")
                    NewRow("Active") = RowSource("Active")
                    NewRow("Type") = RowSource("Type")
                    dsRef.Tables("AttributeTable").Rows.Add(NewRow)
                Else
                    ' For an edit, the row must already be in dsRef under this TableCode.
                    NewRow = dsRef.Tables("AttributeTable").Rows.Find(iTableCode)
                    NewRow("TableCode") = RowSource("TableCode")
                    NewRow("TableDesc") = RowSource("TableDesc")
                    NewRow("Active") = RowSource("Active")
                    NewRow("Type") = RowSource("Type")
                End If
            Catch ex As Exception
                bRet = False
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Could not update attribute row.") & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        Else
            bRet = False
        End If
        Return bRet
    End Function
    Public Sub Attribute_Entry(ByRef dsRef As System.Data.DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim formEntry As frmAttributeEntry = New frmAttributeEntry
        formEntry.NewRow = NewRecord
        formEntry.TableCode = RefCode

        If formEntry.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefCode = formEntry.TableCode
            Update_Dataset(dsRef, RefCode, NewRecord)
        End If
        formEntry.Dispose()
        formEntry.Close()
    End Sub

    Public Sub Filter_Data(ByRef dsRef As System.Data.DataSet, ByVal Keyword As String)
        Dim dv_attr As DataView = dsRef.Tables("AttributeTable").DefaultView
        dv_attr.RowFilter = " TableCode Like '" & EscapeLikeValue(Keyword) & "*'"
        If dv_attr.Count = 0 Then
            dv_attr.RowFilter = " TableDesc Like '*" & EscapeLikeValue(Keyword) & "*'"
        End If
        ' Clearing the local variable leaves the filter in place on DefaultView, which is what
        ' bound controls show.
        dv_attr = Nothing
    End Sub

End Class
