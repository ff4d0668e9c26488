' Drives the product list from a cached DataSet field that holds a Product table and a Barcode
' table, each given a primary key so Rows.Find can locate rows by code. DeleteProductData refuses
' to delete while the item is referenced elsewhere. Otherwise it deletes barcodes, units and the
' product, then drops the cached row. ProductEntry shows the entry form and refreshes the row
' through UpdateDataset, which copies the database row into the caller's DataSet. FilterData
' narrows the Product view, optionally resolving a barcode first.
Imports System.Data.SqlClient
Public Class ProductBO

    Dim ds As New DataSet
    Dim ProdObj As New Product

    Public Function GetProductData() As DataSet
        ProdObj.Select_Product_ListView(ds)
        Dim adriP(1) As DataColumn
        adriP(0) = ds.Tables("Product").Columns("ItemCode")
        ds.Tables("Product").PrimaryKey = adriP
        Return ds
    End Function

    Public Function GetBarcodeData(ByVal _Search_Barcode_Table As String) As DataSet
        ' Fills the same ds field as GetProductData, so one DataSet carries both tables that
        ' FilterData reads.
        ProdObj.Select_Barcode_ListView(ds, _Search_Barcode_Table)
        Dim adriP(1) As DataColumn
        adriP(0) = ds.Tables("Barcode").Columns("BarCode")
        ds.Tables("Barcode").PrimaryKey = adriP
        Return ds
    End Function

    Public Sub DeleteProductData(ByRef dsRef As DataSet, ByVal iItemCode As String)
        Dim strMsg As String

        ' Six reference checks run in order: Transac_Detail, OrderDetail, GroupPriceList,
        ' StockOnVan, then the PromItem and PromGroupItem lookups. The first hit shows the same
        ' message and returns before anything is deleted.
        If (ProdObj.IsItem_Exist_In_OtherTable(iItemCode, "Transac_Detail") > 0) Then
            strMsg = "Cannot delete the data because it has been used by other objects."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If
        If (ProdObj.IsItem_Exist_In_OtherTable(iItemCode, "OrderDetail") > 0) Then
            strMsg = "Cannot delete the data because it has been used by other objects."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If
        If (ProdObj.IsItem_Exist_In_OtherTable(iItemCode, "GroupPriceList") > 0) Then
            strMsg = "Cannot delete the data because it has been used by other objects."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If
        If (ProdObj.IsItem_Exist_In_OtherTable(iItemCode, "StockOnVan") > 0) Then
            strMsg = "Cannot delete the data because it has been used by other objects."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If
        If (ProdObj.IsItem_Exist_In_PromItem(iItemCode) > 0) Then
            strMsg = "Cannot delete the data because it has been used by other objects."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If
        If (ProdObj.IsItem_Exist_In_PromGroupItem(iItemCode) > 0) Then
            strMsg = "Cannot delete the data because it has been used by other objects."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If
        ' Barcode and unit rows are deleted first, whatever the product delete then returns.
        ProdObj.DeleteBarcodeItemCode(iItemCode)
        ProdObj.DeleteUnitOfItemByItemCode(iItemCode)
        ' The cached row is removed only when the product delete reports affected rows.
        If ProdObj.DeleteProductByItemCode(iItemCode) > 0 Then
            Dim drFind As DataRow = dsRef.Tables("Product").Rows.Find(iItemCode)
            drFind.Delete()
        End If
    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iItemCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim ds As New DataSet
        Dim drv As DataRow
        Dim x As Boolean = True

        ' The product is reloaded by code into a local DataSet that shadows the field, and the
        ' first row of its first table supplies the values.
        ProdObj.Select_Product_ListView(ds, iItemCode)

        If ds.Tables(0).Rows.Count > 0 Then
            Try
                drv = ds.Tables(0).Rows(0)

                Dim dr As DataRow
                ' A new record adds a row with all nineteen copied columns, while an edit finds
                ' the cached row by ItemCode and overwrites the same columns. Both branches must
                ' change together when a column is added.
                If NewRecord Then
                    dr = dsRef.Tables("Product").NewRow
                    dr("ItemCode") = drv("ItemCode")
                    dr("ItemDesc") = drv("ItemDesc")
                    dr("ShortName") = drv("ShortName")
                    dr("PackSize") = drv("PackSize")
                    dr("Cost") = drv("Cost")
                    dr("Price") = drv("Price")
                    dr("Factor10") = drv("Factor10")
                    dr("IsCase") = drv("IsCase")
                    dr("NoDisc") = drv("NoDisc")
                    dr("IsCancel") = drv("IsCancel")
                    dr("Factor9") = drv("Factor9")
                    dr("ClassName") = drv("ClassName")
                    dr("CategoryName") = drv("CategoryName")
                    dr("ClassCode") = drv("ClassCode")
                    dr("CategoryCode") = drv("CategoryCode")
                    dr("ApprovedStatus") = drv("ApprovedStatus")
                    dr("UnitName") = drv("UnitName")
                    dr("UnitPrice") = drv("UnitPrice")
                    dr("SuperSKU") = drv("SuperSKU")
                    dsRef.Tables("Product").Rows.Add(dr)
                Else
                    ' If the code is missing from the cached table, Find returns Nothing and the
                    ' first assignment throws, so the Catch reports the error and returns False.
                    dr = dsRef.Tables("Product").Rows.Find(iItemCode)
                    dr("ItemCode") = drv("ItemCode")
                    dr("ItemDesc") = drv("ItemDesc")
                    dr("ShortName") = drv("ShortName")
                    dr("PackSize") = drv("PackSize")
                    dr("Cost") = drv("Cost")
                    dr("Price") = drv("Price")
                    dr("Factor10") = drv("Factor10")
                    dr("IsCase") = drv("IsCase")
                    dr("NoDisc") = drv("NoDisc")
                    dr("IsCancel") = drv("IsCancel")
                    dr("Factor9") = drv("Factor9")
                    dr("ClassName") = drv("ClassName")
                    dr("CategoryName") = drv("CategoryName")
                    dr("ClassCode") = drv("ClassCode")
                    dr("CategoryCode") = drv("CategoryCode")
                    dr("ApprovedStatus") = drv("ApprovedStatus")
                    dr("UnitName") = drv("UnitName")
                    dr("UnitPrice") = drv("UnitPrice")
                    dr("SuperSKU") = drv("SuperSKU")
                End If
            Catch ex As Exception
                x = False
                MessageBox.Show("Could not update product row!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            x = False
        End If
        Return x

    End Function

    Public Sub ProductEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String, ByVal iGroupPermission As GroupPermission.GroupPermissionRecord)
        Dim f As New frmEntryProduct
        f.GroupPermission = iGroupPermission
        f.NewRow = NewRecord
        f.ItemCode = RefCode
        ' Both branches are the same: the cached row is refreshed from the ItemCode the form
        ' holds, whether or not the dialog ends with OK.
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefCode = f.ItemCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        Else
            RefCode = f.ItemCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        f.Dispose()
        f.Close()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        ' A leading asterisk switches to barcode lookup. For example, *885 becomes 885, barcode
        ' rows starting with 885 are filtered, and the second column of the first match replaces
        ' the keyword for the product filter.
        If Keyword.StartsWith("*") Then
            Keyword = Keyword.Substring(1, Keyword.Length - 1)
            dsRef.Tables("Barcode").DefaultView.RowFilter = "BarCode Like '" & EscapeLikeValue(Keyword) & "*'"
            ' With no barcode match the stripped keyword is used as it is; the Barcode view keeps
            ' its filter afterwards.
            If dsRef.Tables("Barcode").DefaultView.Count > 0 Then
                Keyword = dsRef.Tables("Barcode").DefaultView(0).Row(1)
            End If
        End If
        ' ItemCode is matched as a prefix first; only when that gives no rows is ItemDesc searched
        ' as a substring.
        dsRef.Tables("Product").DefaultView.RowFilter = "ItemCode Like '" & EscapeLikeValue(Keyword) & "*'"
        If dsRef.Tables("Product").DefaultView.Count = 0 Then
            dsRef.Tables("Product").DefaultView.RowFilter = "ItemDesc Like '*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub

End Class
