''' <summary>
''' Business layer for two screens over the same "Van" table name: ordinary vans and warehouses.
''' Each screen follows one cycle. A Select method fills the class DataSet and keys the table on
''' VanNo, and an entry method runs its dialog and on OK rereads the saved row into the caller's
''' DataSet. A delete method removes the row from the database and then from the table, and a filter
''' narrows the DefaultView. The two screens differ in the Van query used and the columns copied:
''' vans carry CarLicense and Volume, warehouses carry CompanyID.
''' </summary>
Public Class VanBO
    ''' <summary>
    ''' GetVanData and Select_WarehouseData both fill this one instance.
    ''' </summary>
    Dim ds As DataSet
    Dim VanObj As Van

    Public Sub New()
        MyBase.New()
        ds = New DataSet
        VanObj = New Van
    End Sub


    Public Function GetVanData() As DataSet
        '-- Load data from database

        VanObj.Select_Van_ListView(ds)

        'Define the primary key
        Dim pk(1) As DataColumn
        ' Rows.Find in DeleteVanData and UpdateDataset needs this VanNo key; without a primary key
        ' Find throws MissingPrimaryKeyException.
        pk(0) = ds.Tables("Van").Columns("VanNo")
        ds.Tables("Van").PrimaryKey = pk

        Return ds
    End Function

    Public Sub DeleteVanData(ByRef dsRef As DataSet, ByVal iVanNo As String)
        '-- Delete data at database
        Dim rowseffect As Integer = VanObj.DeleteVan(iVanNo)

        ' The DataSet row is marked deleted only after the database delete reports an affected
        ' row.
        If rowseffect > 0 Then
            '-- Delete data at dataset 
            dsRef.Tables("Van").Rows.Find(iVanNo).Delete()
        End If
    End Sub

    ''' <summary>
    ''' Rereads the van through Select_Van_ListView with iVanNo into a local DataSet that shadows
    ''' the field, then copies its first row into dsRef.
    ''' </summary>
    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iVanNo As String, ByVal NewRecord As Boolean) As Boolean
        Dim ds As New DataSet
        Dim rowThis As DataRow
        Dim blnSuccess As Boolean = True

        '-- Get a van row from database
        VanObj.Select_Van_ListView(ds, iVanNo)

        '-- Copy a van row from database to dataset
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                rowThis = ds.Tables(0).Rows(0)

                Dim rowVan As DataRow
                ' Both branches copy the same seven columns. An edit also overwrites VanNo with
                ' the database value.
                If NewRecord Then
                    '-- Adding new Van code
                    rowVan = dsRef.Tables("Van").NewRow()

                    rowVan("VanNo") = rowThis("VanNo")
                    rowVan("VanDesc") = rowThis("VanDesc")
                    rowVan("CarLicense") = rowThis("CarLicense")
                    rowVan("Volume") = rowThis("Volume")
                    rowVan("WHCode") = rowThis("WHCode")
                    rowVan("BranchCode") = rowThis("BranchCode")
                    rowVan("BranchName") = rowThis("BranchName")

                    dsRef.Tables("Van").Rows.Add(rowVan)
                Else
                    '-- Editing existing van code
                    rowVan = dsRef.Tables("Van").Rows.Find(iVanNo)

                    rowVan("VanNo") = rowThis("VanNo")
                    rowVan("VanDesc") = rowThis("VanDesc")
                    rowVan("CarLicense") = rowThis("CarLicense")
                    rowVan("Volume") = rowThis("Volume")
                    rowVan("WHCode") = rowThis("WHCode")
                    rowVan("BranchCode") = rowThis("BranchCode")
                    rowVan("BranchName") = rowThis("BranchName")
                End If

            Catch ex As Exception
                blnSuccess = False      '-- Error
                MessageBox.Show("Could not update van row!" + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            '-- Can't update the dataset
            blnSuccess = False
        End If

        Return blnSuccess
    End Function

    Public Sub VanEntry(ByRef dsRef As DataSet, _
                                ByVal NewRecord As Boolean, _
                                ByRef RefCode As String)

        Dim oEntryVanForm As New frmEntryVan

        oEntryVanForm.NewRow = NewRecord
        oEntryVanForm.VanNo = RefCode

        If oEntryVanForm.ShowDialog() = DialogResult.OK Then
            ' The code is taken back from the form so the reread uses the code that was actually
            ' saved, and the caller receives it through ByRef.
            RefCode = oEntryVanForm.VanNo
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        oEntryVanForm.Dispose()
        oEntryVanForm.Close()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        '-- Filter data
        '-- Search by code
        dsRef.Tables("Van").DefaultView.RowFilter = "VanNo Like '" & EscapeLikeValue(Keyword) & "*'"
        ' Example: 'V1' first keeps codes starting with V1. Only if none exist does it keep rows
        ' whose VanDesc contains V1.
        If dsRef.Tables("Van").DefaultView.Count = 0 Then
            '-- Search by name
            dsRef.Tables("Van").DefaultView.RowFilter = "VanDesc Like '*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub

    ''' <summary>
    ''' Warehouse counterpart of GetVanData. It fills the same ds under the same "Van" table name
    ''' through Select_Warehouse_ListView and keys it on VanNo.
    ''' </summary>
    Friend Function Select_WarehouseData() As DataSet
        '-- Load data from database

        VanObj.Select_Warehouse_ListView(ds)

        'Define the primary key
        Dim pk(1) As DataColumn
        pk(0) = ds.Tables("Van").Columns("VanNo")
        ds.Tables("Van").PrimaryKey = pk

        Return ds
    End Function

    Friend Sub Delete_WarehouseData(ByRef dsRef As DataSet, ByVal iVanNo As String)
        '-- Delete data at database
        Dim rowseffect As Integer = VanObj.DeleteVan(iVanNo)

        If rowseffect > 0 Then
            '-- Delete data at dataset 
            dsRef.Tables("Van").Rows.Find(iVanNo).Delete()
        End If
    End Sub

    Friend Function Update_Warehouse_Dataset(ByRef dsRef As DataSet, ByVal iVanNo As String, ByVal NewRecord As Boolean) As Boolean
        Dim ds As New DataSet
        Dim rowThis As DataRow
        Dim blnSuccess As Boolean = True

        '-- Get a warehouse row from database
        VanObj.Select_Warehouse_ListView(ds, iVanNo)

        '-- Copy a warehouse row from database to dataset
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                rowThis = ds.Tables(0).Rows(0)

                Dim rowVan As DataRow
                ' Copies six columns, with CompanyID in place of CarLicense and Volume. dsRef
                ' therefore needs warehouse columns, as loaded by Select_WarehouseData; otherwise
                ' the copy throws and the method returns False.
                If NewRecord Then
                    '-- Adding new Van code
                    rowVan = dsRef.Tables("Van").NewRow()

                    rowVan("VanNo") = rowThis("VanNo")
                    rowVan("VanDesc") = rowThis("VanDesc")
                    rowVan("CompanyID") = rowThis("CompanyID")
                    rowVan("BranchCode") = rowThis("BranchCode")
                    rowVan("WHCode") = rowThis("WHCode")
                    rowVan("BranchName") = rowThis("BranchName")

                    dsRef.Tables("Van").Rows.Add(rowVan)
                Else
                    '-- Editing existing van code
                    rowVan = dsRef.Tables("Van").Rows.Find(iVanNo)

                    rowVan("VanNo") = rowThis("VanNo")
                    rowVan("VanDesc") = rowThis("VanDesc")
                    rowVan("CompanyID") = rowThis("CompanyID")
                    rowVan("BranchCode") = rowThis("BranchCode")
                    rowVan("WHCode") = rowThis("WHCode")
                    rowVan("BranchName") = rowThis("BranchName")
                End If

            Catch ex As Exception
                blnSuccess = False      '-- Error
                MessageBox.Show("Could not update Warehouse row!" + vbCrLf + ex.Message, "Update_Warehouse_Dataset", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            '-- Can't update the dataset
            blnSuccess = False
        End If

        Return blnSuccess
    End Function

    Friend Sub Warehouse_Entry(ByRef dsRef As DataSet, _
                                ByVal NewRecord As Boolean, _
                                ByRef RefCode As String)

        Dim oEntryWarehouseForm As New frmEntryWarehouse

        oEntryWarehouseForm.NewRow = NewRecord
        oEntryWarehouseForm.VanNo = RefCode

        If oEntryWarehouseForm.ShowDialog() = DialogResult.OK Then
            ' The code is read back so Update_Warehouse_Dataset rereads the saved warehouse, and
            ' the caller receives that code through ByRef.
            RefCode = oEntryWarehouseForm.VanNo
            Update_Warehouse_Dataset(dsRef, RefCode, NewRecord)
        End If
        oEntryWarehouseForm.Dispose()
        oEntryWarehouseForm.Close()
    End Sub

    Friend Sub Filter_WarehouseData(ByRef dsRef As DataSet, ByVal Keyword As String)
        '-- Filter data
        '-- Search by code
        dsRef.Tables("Van").DefaultView.RowFilter = "VanNo Like '" & EscapeLikeValue(Keyword) & "*'"
        ' Same prefix-then-substring search as FilterData: VanNo prefix first, VanDesc containing
        ' the keyword only when no code matches.
        If dsRef.Tables("Van").DefaultView.Count = 0 Then
            '-- Search by name
            dsRef.Tables("Van").DefaultView.RowFilter = "VanDesc Like '*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub

End Class
