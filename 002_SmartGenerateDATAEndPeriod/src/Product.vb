''' <summary>
''' Reads and writes products in the Item table and the Barcode, UnitOfItem, StockOnVan and
''' GroupPriceList rows tied to them. Each method builds SQL text from a ProductType record or from
''' key arguments and runs it through members inherited from Database. Every method overwrites the
''' shared cmdText field, and most store their row count in recordAffect. So one instance runs one
''' statement at a time, and the LANRERO.Save_Log calls must read Me.cmdText before the next
''' statement is built. Interactive methods report failures in a message box and log successful
''' writes; the _Import methods stay silent, keep the error in ERR and return a Boolean. AddProduct,
''' EditProduct and Approved_Product reset Exported and ExportedDate, which Select_Product_Export
''' picks up when xModifiedOnly is True and Export_Product later sets again.
''' </summary>
Public Class Product
    Inherits Database
    ''' <summary>
    ''' Holds the last failure text from the silent Import methods. No shown code clears it, so
    ''' after a successful call it still holds an older message; read it only right after one of
    ''' those methods returns False.
    ''' </summary>
    Private _ERR As String
    Friend ReadOnly Property ERR As String
        Get
            Return _ERR
        End Get
    End Property
    ''' <summary>
    ''' Holds one product row in memory. GetProduct and Get_Product_by_Salesman_Product fill it from
    ''' Item, and the add, edit and Import methods turn it back into SQL. Some fields are narrower
    ''' than the values read into them: PackSize is Short but read with Convert.ToInt32, so a value
    ''' above 32767 overflows on assignment, and the Factor fields are Single but read as Double, so
    ''' they lose precision.
    ''' </summary>
    Public Structure ProductType
        ''' <summary>
        ''' Set True only when a read method found a matching row. When it is False, only ItemCode
        ''' and IsCancel are filled and every other field keeps its default value.
        ''' </summary>
        Dim IsRecord As Boolean

        Dim ItemCode As String
        Dim ItemDesc As String
        Dim Cost As Double
        Dim Price As Double
        Dim PackSize As Short

        Dim ClassCode As String
        Dim CategoryCode As String
        ''' <summary>
        ''' IsCancel and VatStatus hold one character each. The not-found branch of the read methods
        ''' sets IsCancel to "0".
        ''' </summary>
        Dim IsCancel As Char
        Dim VatStatus As Char

        Dim UnitName As String
        Dim Weight As Double
        Dim TaxCode As String

        ''' <summary>
        ''' Factor1 to Factor10 are written as plain numbers by the add and edit methods.
        ''' GetProductFactor reads any one of them by column name.
        ''' </summary>
        Dim Factor1 As Single
        Dim Factor2 As Single
        Dim Factor3 As Single
        Dim Factor4 As Single
        Dim Factor5 As Single
        Dim Factor6 As Single
        Dim Factor7 As Single
        Dim Factor8 As Single
        Dim Factor9 As Single
        Dim Factor10 As Single

        Dim Mix As Short
        Dim IsCase As Short
        Dim NoDisc As Short

        Friend CompanyID As String
        ''' <summary>
        ''' Written by EditProduct and the Import methods. AddProduct ignores it and inserts 0, and
        ''' only Approved_Product moves the column to 1.
        ''' </summary>
        Friend Approved As Short

        ''' <summary>
        ''' Written by AddProduct and EditProduct but not by the Import methods. GetProduct does not
        ''' select it, so a record loaded there carries Nothing in this field.
        ''' </summary>
        Friend SuperSKU As String
    End Structure
#Region "Function"
#Region "Insert Product"
    ''' <summary>
    ''' Inserts a new Item row and returns the row count, 1 on success. Approved is forced to 0
    ''' whatever the record holds, Exported is set to 0 and ExportedDate to NULL, so a new item
    ''' starts unapproved and inside the not-yet-exported set. String fields go through CSQ, while
    ''' numbers are concatenated as text.
    ''' </summary>
    Public Function AddProduct(ByVal record As ProductType) As Short
        Try
            ' The column list and the VALUES list must stay in the same order. Adding a column
            ' means adding its value at the same position, or values shift into the wrong columns.
            cmdText = " INSERT INTO Item(ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode," _
                                        & " CategoryCode, IsCancel, VatStatus, UnitName " _
                                        & ", Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc " _
                                        & ",Approved " _
                                        & ",SuperSKU " _
                                        & ",Exported" _
                                        & ",ExportedDate " _
                                        & ")" _
                                        & "VALUES( " & CSQ(record.ItemCode) & "," & CSQ(record.ItemDesc) & "," & record.Cost & "," & record.Price & "," & record.PackSize & "," _
                                        & CSQ(record.ClassCode) & "," & CSQ(record.CategoryCode) & "," & CSQ(record.IsCancel) & "," & CSQ(record.VatStatus) & "," & CSQ(record.UnitName) & "," _
                                        & record.Weight & "," & CSQ(record.TaxCode) & "," _
                                        & record.Factor1 & "," & record.Factor2 & "," & record.Factor3 & "," & record.Factor4 & "," & record.Factor5 & "," & record.Factor6 & "," & record.Factor7 & "," & record.Factor8 & "," & record.Factor9 & "," & record.Factor10 & "," _
                                        & record.Mix & "," & record.IsCase & "," & record.NoDisc & "," _
                                        & 0 & "," _
                                        & CSQ(record.SuperSKU) & "," _
                                        & "0" & "," _
                                        & "NULL" & ")"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                ' The statement is logged only when a row was written. The five numeric flags mark
                ' the kind of write: inserts pass 0,1,0,0,0, updates 0,0,1,0,0, deletes 0,0,0,1,0,
                ' and Approved_Product passes 0,0,1,0,1. Me.cmdText is read here, so no other SQL
                ' may be built between the execute and this call.
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            ' The error is shown to the user and not rethrown, so the caller sees only the
            ' returned count.
            MessageBox.Show(ex.Message, "AddProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Overwrites every column of the item matched by record.ItemCode, including Approved and
    ''' SuperSKU. The caller must set those two fields; a record taken straight from GetProduct
    ''' leaves them at their defaults. Exported returns to 0 and ExportedDate to NULL, so the edited
    ''' item joins the export set again. The return is the row count, and 0 means no item has that
    ''' code.
    ''' </summary>
    Public Function EditProduct(ByVal record As ProductType) As Short
        Try
            ' ItemCode appears only in the WHERE clause, so this method cannot change an item's
            ' code. Changing it would need a delete followed by an insert.
            cmdText = " UPDATE Item SET" _
                                        & " ItemDesc = " & CSQ(record.ItemDesc) & "," _
                                        & " Cost = " & record.Cost & "," _
                                        & " Price = " & record.Price & "," _
                                        & " PackSize = " & record.PackSize & "," _
                                        & " ClassCode = " & CSQ(record.ClassCode) & "," _
                                        & " CategoryCode = " & CSQ(record.CategoryCode) & "," _
                                        & " IsCancel = " & CSQ(record.IsCancel) & "," _
                                        & " VatStatus = " & CSQ(record.VatStatus) & "," _
                                        & " UnitName = " & CSQ(record.UnitName) & "," _
                                        & " Weight = " & record.Weight & "," _
                                        & " TaxCode = " & CSQ(record.TaxCode) & "," _
                                        & " Factor1 = " & record.Factor1 & "," _
                                        & " Factor2 = " & record.Factor2 & "," _
                                        & " Factor3 = " & record.Factor3 & "," _
                                        & " Factor4 = " & record.Factor4 & "," _
                                        & " Factor5 = " & record.Factor5 & "," _
                                        & " Factor6 = " & record.Factor6 & "," _
                                        & " Factor7 = " & record.Factor7 & "," _
                                        & " Factor8 = " & record.Factor8 & "," _
                                        & " Factor9 = " & record.Factor9 & "," _
                                        & " Factor10 = " & record.Factor10 & "," _
                                        & " Mix = " & record.Mix & "," _
                                        & " IsCase = " & record.IsCase & "," _
                                        & " NoDisc = " & record.NoDisc & "," _
                                        & " Approved = " & record.Approved & "," _
                                        & " SuperSKU = " & CSQ(record.SuperSKU) & "," _
                                        & " Exported = " & "0" & "," _
                                        & " ExportedDate = " & "NULL" _
                                        & " WHERE ItemCode = " & CSQ(record.ItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                ' Logged with the update flag in the third position, and only when the item
                ' existed.
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EditProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function


#Region "Import"
    ''' <summary>
    ''' The insert used by batch import. It writes Approved from the record instead of forcing 0. It
    ''' leaves SuperSKU, Exported and ExportedDate out of the column list, logs nothing and shows no
    ''' dialog. It returns True only when a row was inserted.
    ''' </summary>
    Public Function AddProduct_Import(ByVal record As ProductType) As Boolean

        Try
            cmdText = "INSERT INTO Item(ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode" _
                                        & ", CategoryCode, IsCancel, VatStatus, UnitName"
            cmdText = cmdText & ", Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            ' The closing parenthesis ends the column list here. Any column added above must get a
            ' matching value line below, before the final ")".
            cmdText = cmdText & ",Approved)"
            cmdText = cmdText & " VALUES("
            cmdText += CSQ(record.ItemCode)
            cmdText += ", " & CSQ(record.ItemDesc)
            cmdText += ", " & record.Cost
            cmdText += ", " & record.Price
            cmdText += ", " & record.PackSize
            cmdText += ", " & CSQ(record.ClassCode)
            cmdText += ", " & CSQ(record.CategoryCode)
            cmdText += ", " & CSQ(record.IsCancel)
            cmdText += ", " & CSQ(record.VatStatus)
            cmdText += ", " & CSQ(record.UnitName)
            cmdText += ", " & record.Weight
            cmdText += ", " & CSQ(record.TaxCode)
            cmdText += ", " & record.Factor1
            cmdText += ", " & record.Factor2
            cmdText += ", " & record.Factor3
            cmdText += ", " & record.Factor4
            cmdText += ", " & record.Factor5
            cmdText += ", " & record.Factor6
            cmdText += ", " & record.Factor7
            cmdText += ", " & record.Factor8
            cmdText += ", " & record.Factor9
            cmdText += ", " & record.Factor10
            cmdText += ", " & record.Mix
            cmdText += ", " & record.IsCase
            cmdText += ", " & record.NoDisc
            cmdText += ", " & record.Approved
            cmdText += ")"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' The message is prefixed with the item code, for example "A100 : <message>", so a
            ' batch caller can report which row failed.
            _ERR = record.ItemCode & " : " & ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Uses the same column set as EditProduct but leaves out SuperSKU, Exported and ExportedDate.
    ''' An imported update therefore keeps the item's export state and SuperSKU. It returns False
    ''' when no row has that ItemCode or when the statement throws.
    ''' </summary>
    Public Function EditProduct_Import(ByVal record As ProductType) As Boolean

        Try
            cmdText = " UPDATE Item SET"
            cmdText = cmdText & " ItemDesc = " & CSQ(record.ItemDesc)
            cmdText = cmdText & ", Cost = " & record.Cost
            cmdText = cmdText & ", Price = " & record.Price
            cmdText = cmdText & ", PackSize = " & record.PackSize
            cmdText = cmdText & ", ClassCode = " & CSQ(record.ClassCode)
            cmdText = cmdText & ", CategoryCode = " & CSQ(record.CategoryCode)
            cmdText = cmdText & ", IsCancel = " & CSQ(record.IsCancel)
            cmdText = cmdText & ", VatStatus = " & CSQ(record.VatStatus)
            cmdText = cmdText & ", UnitName = " & CSQ(record.UnitName)
            cmdText = cmdText & ", Weight = " & record.Weight
            cmdText = cmdText & ", TaxCode = " & CSQ(record.TaxCode)
            cmdText = cmdText & ", Factor1 = " & record.Factor1
            cmdText = cmdText & ", Factor2 = " & record.Factor2
            cmdText = cmdText & ", Factor3 = " & record.Factor3
            cmdText = cmdText & ", Factor4 = " & record.Factor4
            cmdText = cmdText & ", Factor5 = " & record.Factor5
            cmdText = cmdText & ", Factor6 = " & record.Factor6
            cmdText = cmdText & ", Factor7 = " & record.Factor7
            cmdText = cmdText & ", Factor8 = " & record.Factor8
            cmdText = cmdText & ", Factor9 = " & record.Factor9
            cmdText = cmdText & ", Factor10 = " & record.Factor10
            cmdText = cmdText & ", Mix = " & record.Mix
            cmdText = cmdText & ", IsCase = " & record.IsCase
            cmdText = cmdText & ", NoDisc = " & record.NoDisc
            cmdText = cmdText & ", Approved = " & record.Approved
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(record.ItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            _ERR = record.ItemCode & " : " & ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Deletes the Item row without logging. Unlike the other Import methods, success here is any
    ''' count of 0 or more, so deleting a code that does not exist still returns True.
    ''' </summary>
    Public Function DeleteProduct_Import(ByVal iItemCode As String) As Boolean

        Try
            cmdText = "DELETE FROM Item"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery()
            ' Only an exception produces False. A delete that matched nothing counts as success.
            Return recordAffect >= 0
        Catch ex As Exception
            ' This message has no item-code prefix, unlike the add and edit Import methods.
            _ERR = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Changes only ItemDesc for the given code and leaves every other column, including the export
    ''' flags, untouched. It returns False when no item matched.
    ''' </summary>
    Friend Function Update_ItemDesc_Import(ByVal rItem As ProductType) As Boolean

        Try
            cmdText = " UPDATE Item SET ItemDesc = " & CSQ(rItem.ItemDesc)
            cmdText += " WHERE ItemCode = " & CSQ(rItem.ItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try

    End Function
#End Region
#End Region

#Region "Delete Product"
    ''' <summary>
    ''' Counts rows in a table named by the caller that carry this ItemCode; the table must have an
    ''' ItemCode column. QuoteIdentifier brackets the name, so the text is used as one identifier
    ''' and not as extra SQL. On error a message is shown and the count stays 0, which reads as "no
    ''' references". The Integer count is returned as Short.
    ''' </summary>
    Public Function IsItem_Exist_In_OtherTable(ByVal iItemCode As String, ByVal tblName As String) As Short
        Dim recordCount As Integer
        Try
            Me.cmdText = "select count(*) from " & QuoteIdentifier(tblName) & " where ItemCode =" & CSQ(iItemCode)
            recordCount = Execute_Scalar_Integer()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return recordCount
    End Function
    ''' <summary>
    ''' Matches the item code against PromCode, not ItemCode, and only for rows whose PromType is
    ''' 'DCI' or 'FRI'. Other promotion types are not counted.
    ''' </summary>
    Public Function IsItem_Exist_In_PromItem(ByVal iItemCode As String) As Short
        Dim recordCount As Integer
        Try
            Me.cmdText = "select count(*) from PromItem where PromType IN ('DCI','FRI') and PromCode =" & CSQ(iItemCode)
            recordCount = Execute_Scalar_Integer()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return recordCount
    End Function
    ''' <summary>
    ''' A nonzero count means group promotion rows still name this item.
    ''' </summary>
    Public Function IsItem_Exist_In_PromGroupItem(ByVal iItemCode As String) As Short
        Dim recordCount As Integer
        Try
            Me.cmdText = "select count(*) from PromGroupItem where ItemCode =" & CSQ(iItemCode)
            recordCount = Execute_Scalar_Integer()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return recordCount
    End Function
    ''' <summary>
    ''' A nonzero count means unit rows exist for this item. DeleteUnitOfItemByItemCode removes
    ''' those rows.
    ''' </summary>
    Public Function IsItem_Exist_In_UnitOfItem(ByVal iItemCode As String) As Short
        Dim recordCount As Integer
        Try
            Me.cmdText = "select count(*) from UnitOfItem where ItemCode =" & CSQ(iItemCode)
            recordCount = Execute_Scalar_Integer()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return recordCount
    End Function
    ''' <summary>
    ''' Deletes only the Item row. Barcodes and units are removed by the separate delete methods,
    ''' and the IsItem_Exist_* counts show whether other tables still reference the code. It returns
    ''' the number of rows deleted and logs with the delete flag when that number is above zero.
    ''' </summary>
    Public Function DeleteProductByItemCode(ByVal iItemCode As String) As Short
        Try
            cmdText = "DELETE FROM Item"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from product!" & vbNewLine & ex.Message, "DeleteProductByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Runs the same statement and logging as DeleteBarcodeByItemCode and removes every barcode of
    ''' the item.
    ''' </summary>
    Public Function DeleteBarcodeItemCode(ByVal iItemCode As String) As Short
        Try
            cmdText = "DELETE FROM Barcode"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from product!" & vbNewLine & ex.Message, "DeleteProductByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Removes every unit row of the item. After this, the Get_*_Unit* lookups find no row for the
    ''' code.
    ''' </summary>
    Public Function DeleteUnitOfItemByItemCode(ByVal iItemCode As String) As Short
        Try
            cmdText = "DELETE FROM UnitOfItem"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from product!" & vbNewLine & ex.Message, "DeleteProductByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
#End Region

#Region "Get"
    ''' <summary>
    ''' Lists all items with class and category names. Because of the inner joins, an item appears
    ''' only when Category has a row matching both its CategoryCode and ClassCode and Class has its
    ''' ClassCode. Items with an unmatched pair are absent without any error.
    ''' </summary>
    Public Function GetProductAll() As DataSet
        Dim ds As New DataSet
        Try
            cmdText = " SELECT Item.ItemCode,Item.ItemDesc"
            cmdText &= " ,Class.ClassName,Category.CategoryName"
            cmdText &= " ,Item.ClassCode,Item.CategoryCode"
            cmdText &= " ,Item.PackSize,Item.Cost,Item.Price,Item.Factor10,Item.IsCase,Item.NoDisc,Item.IsCancel"
            cmdText &= " FROM Item"
            cmdText &= " INNER JOIN Category ON Item.CategoryCode = Category.CategoryCode"
            cmdText &= " AND Item.ClassCode = Category.ClassCode"
            cmdText &= " INNER JOIN Class ON Item.ClassCode = Class.ClassCode"
            cmdText &= " ORDER BY ItemCode"
            Me.Fill_DataSet(ds, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Keeps only approved items (Approved = 1) that are not cancelled (IsCancel = 0). The category
    ''' and van-stock versions below apply the same two conditions.
    ''' </summary>
    Public Function GetProductByClass(ByVal iClassCode As String) As DataSet
        Dim ds As New DataSet
        Try
            cmdText = "SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName"
            cmdText &= ", Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            cmdText &= " FROM Item"
            cmdText &= " WHERE ClassCode = " & CSQ(iClassCode)
            cmdText &= " AND Approved = 1"
            cmdText &= " AND IsCancel = 0"
            cmdText &= " ORDER BY ItemCode"
            Me.Fill_DataSet(ds, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Same filters as GetProductByClass, applied to a category instead of a class.
    ''' </summary>
    Public Function GetProductByCategory(ByVal iCategoryCode As String) As DataSet
        Dim ds As New DataSet
        Try
            cmdText = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName"
            cmdText &= ", Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            cmdText &= " FROM Item"
            cmdText &= " WHERE CategoryCode = " & CSQ(iCategoryCode)
            cmdText &= " AND Approved = 1"
            cmdText &= " AND IsCancel = 0"
            cmdText &= " ORDER BY ItemCode"
            Me.Fill_DataSet(ds, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductByCategory", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Returns one item with no approval or cancel filter. Unlike GetProduct, it includes SuperSKU.
    ''' </summary>
    Public Function GetProductByItemCode(ByVal iItemCode As String) As DataSet
        Dim ds As New DataSet
        Try
            cmdText = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode " _
                        & ", IsCancel, VatStatus, UnitName, Weight, TaxCode " _
                        & ", Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10 " _
                        & ", Mix, IsCase, NoDisc " _
                        & ", SuperSKU " _
                        & "FROM Item " _
                        & "WHERE ItemCode = " & CSQ(iItemCode)
            Me.Fill_DataSet(ds, "Product")

        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Gives the same joined columns as GetProductAll, narrowed to one item. An item with no
    ''' matching Class or Category row gives an empty table even though the item exists.
    ''' </summary>
    Public Function GetProductByItemCode_View(ByVal iItemCode As String) As DataSet
        Dim ds As New DataSet
        Try
            cmdText = " SELECT Item.ItemCode,Item.ItemDesc"
            cmdText &= " ,Class.ClassName,Category.CategoryName"
            cmdText &= " ,Item.ClassCode,Item.CategoryCode"
            cmdText &= " ,Item.PackSize,Item.Cost,Item.Price,Item.Factor10,Item.IsCase,Item.NoDisc,Item.IsCancel"
            cmdText &= " FROM Item"
            cmdText &= " INNER JOIN Category ON Item.CategoryCode = Category.CategoryCode"
            cmdText &= " AND Item.ClassCode = Category.ClassCode"
            cmdText &= " INNER JOIN Class ON Item.ClassCode = Class.ClassCode"
            cmdText &= " WHERE Item.ItemCode = " & CSQ(iItemCode)
            cmdText &= " ORDER BY ItemCode"
            Me.Fill_DataSet(ds, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductByItemCode_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Returns "" when the read throws.
    ''' </summary>
    Public Function GetProductName(ByVal iItemCode As String) As String
        Dim productName As String = ""
        Try
            cmdText = "SELECT ItemDesc FROM Item"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            productName = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return productName
    End Function
    ''' <summary>
    ''' Reads one item through the inherited Odbc_Dr reader and copies each column into a
    ''' ProductType. SuperSKU, Approved and CompanyID are not selected, so they stay at their
    ''' defaults. Callers must test IsRecord before using the other fields.
    ''' </summary>
    Public Function GetProduct(ByVal iItemCode As String) As ProductType
        Dim record As New ProductType
        Try
            cmdText = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName"
            cmdText &= ", Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            cmdText &= " FROM Item"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            Execute_Reader()
            ' Only the first row is copied, so ItemCode is expected to be unique.
            If Odbc_Dr.Read Then
                record.IsRecord = True

                ' Convert.ToString turns a NULL column into "". The numeric Convert calls below
                ' throw on NULL instead, which jumps to the catch with IsRecord already True and
                ' the later fields unset.
                record.ItemCode = Convert.ToString(Odbc_Dr("ItemCode"))
                record.ItemDesc = Convert.ToString(Odbc_Dr("ItemDesc"))
                record.Cost = Convert.ToDouble(Odbc_Dr("Cost"))
                record.Price = Convert.ToDouble(Odbc_Dr("Price"))
                ' The Int32 result is narrowed to the Short field, so a pack size above 32767
                ' raises an overflow and lands in the catch.
                record.PackSize = Convert.ToInt32(Odbc_Dr("PackSize"))

                record.ClassCode = Convert.ToString(Odbc_Dr("ClassCode"))
                record.CategoryCode = Convert.ToString(Odbc_Dr("CategoryCode"))
                record.IsCancel = CChar(Convert.ToString(Odbc_Dr("IsCancel")))
                record.VatStatus = CChar(Convert.ToString(Odbc_Dr("VatStatus")))

                record.UnitName = Convert.ToString(Odbc_Dr("UnitName"))
                record.Weight = Convert.ToDouble(Odbc_Dr("Weight"))
                record.TaxCode = Convert.ToString(Odbc_Dr("TaxCode"))
                ' A Double is stored into a Single field here, so precision beyond Single is lost.
                record.Factor1 = Convert.ToDouble(Odbc_Dr("Factor1"))
                record.Factor2 = Convert.ToDouble(Odbc_Dr("Factor2"))
                record.Factor3 = Convert.ToDouble(Odbc_Dr("Factor3"))
                record.Factor4 = Convert.ToDouble(Odbc_Dr("Factor4"))
                record.Factor5 = Convert.ToDouble(Odbc_Dr("Factor5"))
                record.Factor6 = Convert.ToDouble(Odbc_Dr("Factor6"))
                record.Factor7 = Convert.ToDouble(Odbc_Dr("Factor7"))
                record.Factor8 = Convert.ToDouble(Odbc_Dr("Factor8"))
                record.Factor9 = Convert.ToDouble(Odbc_Dr("Factor9"))
                record.Factor10 = Convert.ToDouble(Odbc_Dr("Factor10"))
                record.Mix = Convert.ToInt16(Odbc_Dr("Mix"))
                record.IsCase = Convert.ToInt16(Odbc_Dr("IsCase"))
                record.NoDisc = Convert.ToInt16(Odbc_Dr("NoDisc"))
            Else
                record.IsRecord = False

                ' The not-found record echoes the requested code and sets IsCancel to "0".
                ' Everything else keeps its default: Nothing for strings and 0 for numbers.
                record.ItemCode = iItemCode
                record.IsCancel = "0"
            End If
            ' Closes the reader on the normal path. The Finally block closes it again only if an
            ' exception left it open.
            Odbc_Dr.Close()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Guards against both a reader that was never created and one that is already closed.
            If Odbc_Dr IsNot Nothing AndAlso Not Odbc_Dr.IsClosed Then Odbc_Dr.Close()
        End Try
        Return record
    End Function
    ''' <summary>
    ''' Copies an item the same way as GetProduct, but returns a row only if the ItemCode also
    ''' appears in SalesProduct under xSalesNo. An item that exists but is not listed for that
    ''' SalesNo comes back with IsRecord False.
    ''' </summary>
    Public Function Get_Product_by_Salesman_Product(ByVal xItemCode As String, ByVal xSalesNo As String) As ProductType
        Dim record As New ProductType
        Try
            Me.cmdText = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName, Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc" _
                        & " FROM Item" _
                        & " WHERE ItemCode = " & CSQ(xItemCode) & " AND ItemCode IN (SELECT ItemCode FROM SalesProduct WHERE SalesNo = " & CSQ(xSalesNo) & ")"
            Execute_Reader()
            If Odbc_Dr.Read Then
                record.IsRecord = True

                record.ItemCode = Convert.ToString(Odbc_Dr("ItemCode"))
                record.ItemDesc = Convert.ToString(Odbc_Dr("ItemDesc"))
                record.Cost = Convert.ToDouble(Odbc_Dr("Cost"))
                record.Price = Convert.ToDouble(Odbc_Dr("Price"))
                record.PackSize = Convert.ToInt32(Odbc_Dr("PackSize"))

                record.ClassCode = Convert.ToString(Odbc_Dr("ClassCode"))
                record.CategoryCode = Convert.ToString(Odbc_Dr("CategoryCode"))
                record.IsCancel = CChar(Convert.ToString(Odbc_Dr("IsCancel")))
                record.VatStatus = CChar(Convert.ToString(Odbc_Dr("VatStatus")))

                record.UnitName = Convert.ToString(Odbc_Dr("UnitName"))
                record.Weight = Convert.ToDouble(Odbc_Dr("Weight"))
                record.TaxCode = Convert.ToString(Odbc_Dr("TaxCode"))
                record.Factor1 = Convert.ToDouble(Odbc_Dr("Factor1"))
                record.Factor2 = Convert.ToDouble(Odbc_Dr("Factor2"))
                record.Factor3 = Convert.ToDouble(Odbc_Dr("Factor3"))
                record.Factor4 = Convert.ToDouble(Odbc_Dr("Factor4"))
                record.Factor5 = Convert.ToDouble(Odbc_Dr("Factor5"))
                record.Factor6 = Convert.ToDouble(Odbc_Dr("Factor6"))
                record.Factor7 = Convert.ToDouble(Odbc_Dr("Factor7"))
                record.Factor8 = Convert.ToDouble(Odbc_Dr("Factor8"))
                record.Factor9 = Convert.ToDouble(Odbc_Dr("Factor9"))
                record.Factor10 = Convert.ToDouble(Odbc_Dr("Factor10"))
                record.Mix = Convert.ToInt16(Odbc_Dr("Mix"))
                record.IsCase = Convert.ToInt16(Odbc_Dr("IsCase"))
                record.NoDisc = Convert.ToInt16(Odbc_Dr("NoDisc"))
            Else
                record.IsRecord = False

                record.ItemCode = xItemCode
                record.IsCancel = "0"
            End If
            Odbc_Dr.Close()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Odbc_Dr IsNot Nothing AndAlso Not Odbc_Dr.IsClosed Then Odbc_Dr.Close()
        End Try
        Return record
    End Function
    ''' <summary>
    ''' Reads the single column named by iFactorField; for example "Factor3" becomes SELECT
    ''' [Factor3] FROM Item. Any existing Item column name is accepted, and the result is read as a
    ''' Double.
    ''' </summary>
    Public Function GetProductFactor(ByVal iItemCode As String, ByVal iFactorField As String) As Double
        Dim factor As Double = 0
        Try
            cmdText = "SELECT " & QuoteIdentifier(iFactorField) & " FROM Item WHERE ItemCode = " & CSQ(iItemCode)
            factor = Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return factor
    End Function
    ''' <summary>
    ''' Returns "" when the read throws. GetCategoryCodeByItemCode runs the same query.
    ''' </summary>
    Public Function GetCategoryCode(ByVal iItemCode As String) As String
        Dim catCode As String = ""
        Try
            cmdText = "SELECT CategoryCode FROM Item"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            catCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetCategoryCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return catCode
    End Function
    ''' <summary>
    ''' GetClassCodeByItemCode runs the same query.
    ''' </summary>
    Public Function GetClassCode(ByVal iItemCode As String) As String
        Dim catCode As String = ""
        Try
            cmdText = "SELECT ClassCode FROM Item"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            catCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetClassCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return catCode
    End Function
    ''' <summary>
    ''' Returns the result through the function name. The Integer read is narrowed to Short, and the
    ''' value is 0 when the read throws.
    ''' </summary>
    Public Function GetPackSize(ByVal iItemCode As String) As Short
        Dim packSize As Short = 0
        Try
            cmdText = "SELECT PackSize FROM Item"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            packSize = Execute_Scalar_Integer()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetPackSize", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        GetPackSize = packSize
    End Function
    Public Function GetClassCodeByItemCode(ByVal iItemCode As String) As String
        Dim catCode As String = ""
        Try
            cmdText = "SELECT ClassCode FROM Item"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            catCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetClassCodeByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return catCode
    End Function
    Public Function GetCategoryCodeByItemCode(ByVal iItemCode As String) As String
        Dim catCode As String = ""
        Try
            cmdText = " SELECT CategoryCode FROM Item"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            catCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetCategoryCodeByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return catCode
    End Function

    ''' <summary>
    ''' An item can have several Barcode rows. The query has no ORDER BY, so which barcode comes
    ''' back when there are several is up to the server.
    ''' </summary>
    Public Function GetBarcodeByItemCode(ByVal iItemCode As String) As String
        Dim barcode As String = ""
        Try
            cmdText = "SELECT ItemBarcode FROM Barcode"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            barcode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read barcode data!" & vbNewLine & ex.Message, "GetBarcodeByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return barcode
    End Function

    ''' <summary>
    ''' When xSuperSKU is True, only items whose SuperSKU equals their own ItemCode are listed.
    ''' Items with a NULL or empty SuperSKU are excluded here, unlike in GetProductForLookup_Class.
    ''' </summary>
    Public Function GetProductForLookup(ByVal xSuperSKU As Boolean) As DataTable
        Dim dt As New DataTable("Product")
        Try
            If xSuperSKU = True Then
                cmdText = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE (SuperSKU = ItemCode) ORDER BY ItemCode"
            Else
                cmdText = "SELECT SuperSKU, ItemCode,ItemDesc FROM Item ORDER BY ItemCode"
            End If
            Fill_DataTable(dt, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductForLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' The True branch also keeps items whose SuperSKU is NULL or empty. The category version and
    ''' the class-and-category version do not.
    ''' </summary>
    Public Function GetProductForLookup_Class(ByVal iClassCode As String, ByVal xSuperSKU As Boolean) As DataTable
        Dim dt As New DataTable("Product")
        Try
            If xSuperSKU = True Then
                cmdText = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE (SuperSKU = ItemCode OR SuperSKU IS NULL OR SuperSKU = '') AND ClassCode = " & CSQ(iClassCode) & " ORDER BY ItemCode"
            Else
                cmdText = "SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE ClassCode = " & CSQ(iClassCode) & " ORDER BY ItemCode"
            End If
            Fill_DataTable(dt, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductForLookup_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' The True branch keeps only items that are their own SuperSKU within the category.
    ''' </summary>
    Public Function GetProductForLookup_Category(ByVal iCategoryCode As String, ByVal xSuperSKU As Boolean) As DataTable
        Dim dt As New DataTable("Product")
        Try
            If xSuperSKU = True Then
                cmdText = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE (SuperSKU = ItemCode) AND CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Else
                cmdText = "SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            End If
            Fill_DataTable(dt, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductForLookup_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' This String overload filters only by category and returns no SuperSKU column. A Boolean
    ''' argument resolves to the other single-argument overload instead.
    ''' </summary>
    Public Function GetProductForLookup(ByVal iCategoryCode As String) As DataTable
        Dim dt As New DataTable("Product")
        Try
            cmdText = "SELECT ItemCode,ItemDesc FROM Item WHERE CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Fill_DataTable(dt, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductForLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Both class and category must match. With xSuperSKU True, the list also narrows to items
    ''' whose SuperSKU equals their ItemCode.
    ''' </summary>
    Public Function GetProductForLookup(ByVal iClassCode As String, ByVal iCategoryCode As String, ByVal xSuperSKU As Boolean) As DataTable
        Dim dt As New DataTable("Product")
        Try
            If xSuperSKU = True Then
                cmdText = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE (SuperSKU = ItemCode) AND ClassCode = " & CSQ(iClassCode) & " AND CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Else
                cmdText = "SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE ClassCode = " & CSQ(iClassCode) & " AND CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            End If
            Fill_DataTable(dt, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductForLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Lists only items whose IsCase is 1, optionally narrowed to items that are their own
    ''' SuperSKU.
    ''' </summary>
    Public Function GetProductIsCase(ByVal xSuperSKU As Boolean) As DataTable
        Dim dt As New DataTable("Product")
        Try
            If xSuperSKU = True Then
                cmdText = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE (SuperSKU = ItemCode) AND IsCase = 1 ORDER BY ItemCode"
            Else
                cmdText = "SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE IsCase = 1 ORDER BY ItemCode"
            End If
            Fill_DataTable(dt, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductIsCase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Filters only by the fixed CategoryCode literal in the query, with no approval or cancel
    ''' conditions.
    ''' </summary>
    Public Function GetProductBottle() As DataTable
        Dim dt As New DataTable("Product")
        Try
            cmdText = "SELECT ItemCode,ItemDesc FROM Item WHERE CategoryCode = '999' ORDER BY ItemCode"
            Fill_DataTable(dt, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbNewLine & ex.Message, "GetProductBottle", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dt
    End Function
#End Region

#Region "Barcode"
    ''' <summary>
    ''' Links a barcode to an item and logs the change as an insert. It returns the row count.
    ''' </summary>
    Public Function AddBarcode(ByVal iBarcode As String, ByVal iItemCode As String) As Short
        Try
            cmdText = "INSERT INTO Barcode(ItemBarcode, ItemCode)"
            cmdText = cmdText & " VALUES("
            cmdText += CSQ(iBarcode)
            cmdText += ", " & CSQ(iItemCode)
            cmdText += ")"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to barcode!" & vbNewLine & ex.Message, "AddBarcode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Looks in the UnitOfItem Barcode column, not the Barcode table. The count is stored in
    ''' recordAffect, and any value above 0 means the barcode is already used by a unit.
    ''' </summary>
    Public Function IsExist_BarcodeUnitOfItem(ByVal byBarCode As String) As Boolean
        Try
            Me.cmdText = "select count(*) from UnitOfItem WHERE Barcode =" & CSQ(byBarCode)
            recordAffect = Execute_Scalar_Integer()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "IsExist_BarcodeUnitOfItem")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The silent import version of AddBarcode. It stores the error in ERR without an item-code
    ''' prefix.
    ''' </summary>
    Public Function AddBarcode_Import(ByVal iBarcode As String, ByVal iItemCode As String) As Boolean

        Try
            cmdText = "INSERT INTO Barcode(ItemBarcode, ItemCode)"
            cmdText = cmdText & " VALUES("
            cmdText += CSQ(iBarcode)
            cmdText += ", " & CSQ(iItemCode)
            cmdText += ")"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Moves an existing barcode to another item, keyed by the barcode. It is not logged and
    ''' returns 0 when the barcode is unknown.
    ''' </summary>
    Public Function EditBarcode(ByVal iBarcode As String, ByVal iItemCode As String) As Short
        Try
            cmdText = "UPDATE Barcode SET ItemCode = " & CSQ(iItemCode)
            cmdText = cmdText & " WHERE ItemBarCode = " & CSQ(iBarcode)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not edit record to barcode!" & vbNewLine & ex.Message, "EditBarcode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' The silent import version of EditBarcode. It returns False when no row has that barcode.
    ''' </summary>
    Public Function EditBarcode_Import(ByVal iBarcode As String, ByVal iItemCode As String) As Boolean

        Try
            cmdText = "UPDATE Barcode SET ItemCode = " & CSQ(iItemCode)
            cmdText = cmdText & " WHERE ItemBarCode = " & CSQ(iBarcode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Removes one barcode by its own value, without logging.
    ''' </summary>
    Public Function DeleteBarcodeByBarcode(ByVal iBarcode As String) As Short
        Try
            cmdText = "DELETE FROM Barcode"
            cmdText = cmdText & " WHERE ItemBarcode = " & CSQ(iBarcode)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not delete record from barcode!" & vbNewLine & ex.Message, "DeleteBarcodeByBarcode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Removes all barcodes of the item and logs with the delete flag when any row went.
    ''' </summary>
    Public Function DeleteBarcodeByItemCode(ByVal iItemCode As String) As Short
        Try
            cmdText = "DELETE FROM Barcode"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from barcode!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
#End Region

    ''' <summary>
    ''' Fills the "Product" table of dsData and returns the same DataSet. Unit name and unit price
    ''' come from scalar subqueries on the UnitOfItem row with UnitStatus 2. An item with no such
    ''' row gets NULL, and more than one such row makes the server reject the scalar subquery. The
    ''' inner joins drop items with no matching Class or Category.
    ''' </summary>
    Friend Function Select_Product_ListView(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT Item.ItemCode,Item.ItemDesc"
            ' Joins Unit only to turn the UnitCode into a unit name.
            cmdText &= " ,(select unitName from UnitOfItem UI2 INNER JOIN Unit U2 ON UI2.UnitCode = U2.UnitCode Where ItemCode = Item.ItemCode and UnitStatus=2) as UnitName"
            cmdText &= " ,(select UnitPrice from UnitOfItem Where ItemCode = Item.ItemCode and UnitStatus=2) as UnitPrice"
            cmdText &= " ,Class.ClassName,Category.CategoryName"
            cmdText &= " ,Item.ClassCode,Item.CategoryCode"
            cmdText &= " ,Item.PackSize,Item.Cost,Item.Price,Item.Factor10,Item.IsCase,Item.NoDisc,Item.IsCancel"
            cmdText &= " ,Item.Factor9"
            cmdText &= " ,SuperSKU "
            ' Approved is renamed ApprovedStatus in the result, so readers of this table must use
            ' that column name.
            cmdText &= " ,Approved AS ApprovedStatus"
            cmdText &= " FROM Item"
            cmdText &= " INNER JOIN Category ON Item.CategoryCode = Category.CategoryCode"
            cmdText &= " AND Item.ClassCode = Category.ClassCode"
            cmdText &= " INNER JOIN Class ON Item.ClassCode = Class.ClassCode"
            cmdText &= " ORDER BY Item.ItemCode"
            Fill_DataSet(dsData, "Product")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' The single-item form of the list above, with the same subqueries and joins. The ORDER BY has
    ''' no effect on a single code.
    ''' </summary>
    Friend Function Select_Product_ListView(ByRef dsData As DataSet, ByVal iItemCode As String) As DataSet
        Try
            cmdText = " SELECT Item.ItemCode,Item.ItemDesc"
            cmdText &= " ,(select unitName from UnitOfItem UI2 INNER JOIN Unit U2 ON UI2.UnitCode = U2.UnitCode Where ItemCode = Item.ItemCode and UnitStatus=2) as UnitName"
            cmdText &= " ,(select UnitPrice from UnitOfItem Where ItemCode = Item.ItemCode and UnitStatus=2) as UnitPrice"

            cmdText &= " ,Class.ClassName,Category.CategoryName"
            cmdText &= " ,Item.ClassCode,Item.CategoryCode"

            cmdText &= " ,Item.PackSize,Item.Cost,Item.Price,Item.Factor10,Item.IsCase,Item.NoDisc,Item.IsCancel"
            cmdText &= " ,Item.Factor9"
            cmdText &= " ,SuperSKU "
            cmdText &= " ,Approved AS ApprovedStatus"

            cmdText &= " FROM Item"

            cmdText &= " INNER JOIN Category ON Item.CategoryCode = Category.CategoryCode"
            cmdText &= " AND Item.ClassCode = Category.ClassCode"

            cmdText &= " INNER JOIN Class ON Item.ClassCode = Class.ClassCode"
            cmdText &= " WHERE Item.ItemCode = " & CSQ(iItemCode)
            cmdText &= " ORDER BY Item.ItemCode"
            Fill_DataSet(dsData, "Product")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData

    End Function

    ''' <summary>
    ''' The AND Approved = 0 guard makes approval a one-time change. An item that is already
    ''' approved, or missing, affects 0 rows and returns False. On success Exported and ExportedDate
    ''' are reset so the item is exported again, and the log call sets the update flag and the last
    ''' flag.
    ''' </summary>
    Friend Function Approved_Product(ByVal iItemCode As String) As Boolean
        Try
            cmdText = " UPDATE Item SET Approved = 1,Exported = 0,ExportedDate = NULL WHERE ItemCode = " & CSQ(iItemCode) & " AND Approved = 0"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                ' The True result is set through the function name before logging, so a logging
                ' exception switches it back to False in the catch.
                Approved_Product = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 1, 0, 1)
            Else
                Return False
            End If
        Catch ex As Exception
            Approved_Product = False
            MessageBox.Show(ex.Message, "Approved_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns True for any Approved value above 0. Every exception gives False with no message.
    ''' </summary>
    Friend Function Get_Approved(ByVal iItemCode As String) As Boolean
        Try
            cmdText = " SELECT Approved FROM Item WHERE ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_Scalar_Integer()

            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Returns True when at least one Item row has the code, and False on any error.
    ''' </summary>
    Friend Function Exist_Product(ByVal iItemCode As String) As Boolean
        Try
            cmdText = " SELECT COUNT(ItemCode) FROM Item WHERE ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_Scalar_Integer()
            If recordAffect >= 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Keeps only items with stock on the given van: DamageQty above 0 when iStockDamage is True,
    ''' otherwise OnhandQty above 0. The item must also be approved and not cancelled.
    ''' </summary>
    Friend Function Select_Product_Class(ByRef dsData As DataSet, ByVal iVanNo As String, ByVal iClassCode As String, ByVal iStockDamage As Boolean) As DataSet
        Try
            cmdText = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName, Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc" _
                        & " FROM Item" _
                        & " WHERE ClassCode = " & CSQ(iClassCode)
            If iStockDamage = True Then
                cmdText = cmdText & " AND ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan WHERE VanNo = " & CSQ(iVanNo) & " AND DamageQty > 0)"
            Else
                cmdText = cmdText & " AND ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan WHERE VanNo = " & CSQ(iVanNo) & " AND OnhandQty > 0)"
            End If

            ' The approval and cancel conditions are added after the stock branch, so they apply
            ' in both cases.
            cmdText = cmdText & " AND Approved = 1 AND IsCancel = 0 ORDER BY ItemCode"

            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Same van stock rules as Select_Product_Class, filtered by category instead of class.
    ''' </summary>
    Friend Function Select_Product_Category(ByRef dsData As DataSet, ByVal iVanNo As String, ByVal iCategoryCode As String, ByVal iStockDamage As Boolean) As DataSet
        Try
            cmdText = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName, Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc" _
                        & " FROM Item" _
                        & " WHERE CategoryCode = " & CSQ(iCategoryCode)
            If iStockDamage = True Then
                cmdText = cmdText & " AND ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan WHERE VanNo = " & CSQ(iVanNo) & " AND DamageQty > 0)"
            Else
                cmdText = cmdText & " AND ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan WHERE VanNo = " & CSQ(iVanNo) & " AND OnhandQty > 0)"
            End If

            cmdText = cmdText & " AND Approved = 1 AND IsCancel = 0 ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Lists approved items. The range applies only when both bounds are non-empty, and it is
    ''' inclusive in text order. For example, "A100" to "A200" keeps "A150" and also "A1999", since
    ''' "A1" sorts before "A2". It fills the "Item" table.
    ''' </summary>
    Friend Function Select_Product_RPT(ByRef dsData As DataSet, Optional ByVal _fromItemCode As String = "", Optional ByVal _toItemCode As String = "") As Boolean
        Try
            cmdText = " SELECT ItemCode, ItemDesc FROM Item WHERE Approved = 1"
            ' If only one bound is given, no range is applied at all and every approved item is
            ' listed.
            If _fromItemCode.Length > 0 And _toItemCode.Length > 0 Then
                cmdText = cmdText & " AND ItemCode >=" & CSQ(_fromItemCode)
                cmdText = cmdText & " AND ItemCode <=" & CSQ(_toItemCode)
            End If
            cmdText = cmdText & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Item")
            Return True
        Catch ex As Exception
            Select_Product_RPT = False
            MessageBox.Show(ex.Message, "Select_Product_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#Region "StockOnVan Correct Price"
    ''' <summary>
    ''' StringItemCode is a comma-separated list that QuoteItemCodeList rebuilds into quoted values
    ''' for IN. It fills the "Item" table with SuperSKU, code and description.
    ''' </summary>
    Friend Function Select_Product_ByItemCode(ByRef dsData As DataSet, ByVal StringItemCode As String) As DataSet
        Try
            cmdText = " SELECT SuperSKU,ItemCode,ItemDesc FROM Item WHERE ItemCode IN (" & QuoteItemCodeList(StringItemCode) & ") ORDER BY ItemCode"
            Fill_DataSet(dsData, "Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_ByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
#End Region

#Region "GroupPromotion"
    ''' <summary>
    ''' Lists every item, with no approval or cancel filter, for group promotion selection.
    ''' </summary>
    Friend Function Select_Product_GroupPromotion(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT ItemCode,ItemDesc FROM Item ORDER BY ItemCode"
            Fill_DataSet(dsData, "Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_GroupPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' The class-filtered form of the group promotion list.
    ''' </summary>
    Friend Function Select_Product_GroupPromotion_Class(ByRef dsData As DataSet, ByVal iClassCode As String) As DataSet
        Try
            cmdText = " SELECT ItemCode,ItemDesc FROM Item WHERE ClassCode = " & CSQ(iClassCode) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_GroupPromotion_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' The category-filtered form of the group promotion list.
    ''' </summary>
    Friend Function Select_Product_GroupPromotion_Category(ByRef dsData As DataSet, ByVal iCategoryCode As String) As DataSet
        Try
            cmdText = " SELECT ItemCode,ItemDesc FROM Item WHERE CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_GroupPromotion_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' The group promotion list with both class and category required to match.
    ''' </summary>
    Friend Function Select_Product_GroupPromotion(ByRef dsData As DataSet, ByVal iClassCode As String, ByVal iCategoryCode As String) As DataSet
        Try
            cmdText = " SELECT ItemCode,ItemDesc FROM Item WHERE ClassCode = " & CSQ(iClassCode) & " AND CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_GroupPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
#End Region

#Region "DataGridPrice"
    ''' <summary>
    ''' The constant 0 AS UseChecked gives every row a flag column that starts as 0, alongside
    ''' SuperSKU, code and description.
    ''' </summary>
    Friend Function Select_Product_Check(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Same columns as Select_Product_Check, limited to a class and category pair.
    ''' </summary>
    Friend Function Select_Product_Check(ByRef dsData As DataSet, ByVal iClassCode As String, ByVal iCategoryCode As String) As DataSet
        Try
            cmdText = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item WHERE ClassCode = " & CSQ(iClassCode) & " AND CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Same columns as Select_Product_Check, limited to one class.
    ''' </summary>
    Friend Function Select_Product_ByClass_Check(ByRef dsData As DataSet, ByVal iClassCode As String) As DataSet
        Try
            cmdText = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item WHERE ClassCode = " & CSQ(iClassCode) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Same columns as Select_Product_Check, limited to one category.
    ''' </summary>
    Friend Function Select_Product_ByCategory_Check(ByRef dsData As DataSet, ByVal iCategoryCode As String) As DataSet
        Try
            cmdText = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item WHERE CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' This overload returns a Boolean instead of the DataSet. When xItemcode_Not_Set_SuperSKU is
    ''' True, only items with an empty or NULL SuperSKU are listed.
    ''' </summary>
    Friend Function Select_Product_Check(ByRef dsData As DataSet, ByVal xItemcode_Not_Set_SuperSKU As Boolean) As Boolean
        Try
            cmdText = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item"
            If xItemcode_Not_Set_SuperSKU = True Then
                ' The only WHERE clause in this overload, so a False flag lists every item.
                cmdText = cmdText & " WHERE (SuperSKU = '' OR SuperSKU IS NULL)"
            End If
            cmdText = cmdText & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
            Return True
        Catch ex As Exception
            Select_Product_Check = False
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Class and category must both match. The SuperSKU condition is joined with AND because a
    ''' WHERE clause already exists.
    ''' </summary>
    Friend Function Select_Product_Check(ByRef dsData As DataSet, ByVal iClassCode As String, ByVal iCategoryCode As String, ByVal xItemcode_Not_Set_SuperSKU As Boolean) As Boolean
        Try
            cmdText = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item" _
                      & " WHERE ClassCode = " & CSQ(iClassCode) _
                      & " AND CategoryCode = " & CSQ(iCategoryCode)
            If xItemcode_Not_Set_SuperSKU = True Then
                cmdText = cmdText & " AND (SuperSKU = '' OR SuperSKU IS NULL)"
            End If
            cmdText = cmdText & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
            Return True
        Catch ex As Exception
            Select_Product_Check = False
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The class-only form of the checked list with the optional no-SuperSKU filter.
    ''' </summary>
    Friend Function Select_Product_ByClass_Check(ByRef dsData As DataSet, ByVal iClassCode As String, ByVal xItemcode_Not_Set_SuperSKU As Boolean) As Boolean
        Try
            cmdText = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item" _
                      & " WHERE ClassCode = " & CSQ(iClassCode)
            If xItemcode_Not_Set_SuperSKU = True Then
                cmdText = cmdText & " AND (SuperSKU = '' OR SuperSKU IS NULL)"
            End If
            cmdText = cmdText & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
            Return True
        Catch ex As Exception
            Select_Product_ByClass_Check = False
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The category-only form of the checked list with the optional no-SuperSKU filter.
    ''' </summary>
    Friend Function Select_Product_ByCategory_Check(ByRef dsData As DataSet, ByVal iCategoryCode As String, ByVal xItemcode_Not_Set_SuperSKU As Boolean) As Boolean
        Try
            cmdText = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item WHERE CategoryCode = " & CSQ(iCategoryCode)
            If xItemcode_Not_Set_SuperSKU = True Then
                cmdText = cmdText & " AND (SuperSKU = '' OR SuperSKU IS NULL)"
            End If
            cmdText = cmdText & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
            Return True
        Catch ex As Exception
            Select_Product_ByCategory_Check = False
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' COUNT(DISTINCT ItemCode) under a single-code filter can only be 0 or 1. The test is
    ''' therefore whether any Transac_Detail line uses the item, and errors read as False.
    ''' </summary>
    Friend Function Exists_Transac(ByVal iItemCode As String) As Boolean
        Try
            cmdText = " SELECT COUNT(DISTINCT ItemCode) FROM Transac_Detail"
            cmdText = cmdText & " WHERE ItemCode = " & CSQ(iItemCode)

            recordAffect = Execute_Scalar_Integer()
            If recordAffect >= 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sorts in descending order so the first row carries the largest UnitFactor among the item's
    ''' units that have a matching Unit row. For example, factors 1, 12 and 24 give 24. The value
    ''' passes through a Single, and errors return 0.
    ''' </summary>
    Friend Function Get_BigUnitFactor(ByVal ItemCode As String) As Double
        Dim ICost As Single = 0
        Try

            cmdText = " SELECT UOI.UnitFactor"
            cmdText &= " FROM UnitOfItem UOI"
            cmdText &= " INNER JOIN Unit ON UOI.UnitCode = Unit.UnitCode"
            cmdText = cmdText & " WHERE UOI.ItemCode = " & CSQ(ItemCode)
            cmdText &= " ORDER BY UOI.UnitFactor DESC"
            ICost = Execute_Scalar_Double()
            Return ICost
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Reads the item's VatStatus as text and returns "" after a failure message.
    ''' </summary>
    Friend Function Get_VatStatus(ByVal xItemCode As String) As String
        Dim vatStatus As String = ""
        Try
            cmdText = "select VatStatus from item where ItemCode =" & CSQ(xItemCode)
            vatStatus = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_VatStatus")
        End Try

        Return vatStatus
    End Function
    ''' <summary>
    ''' Picks the largest unit factor not above xQty. For example, units 1, 6 and 24 give 6 for xQty
    ''' 10 and 24 for xQty 30. Errors return 0.
    ''' </summary>
    Friend Function Get_UnitFactor(ByVal xItemCode As String, ByVal xQty As Integer) As Double
        Dim unitFactor As Single = 0
        Try
            ' The descending order puts the best fitting factor in the first row, and the <= bound
            ' drops units larger than the quantity.
            cmdText = " SELECT UnitFactor FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " AND UnitFactor <= " & xQty & " ORDER BY UnitFactor DESC"
            unitFactor = Execute_Scalar_Double()
        Catch ex As Exception
            unitFactor = 0
        End Try

        Return unitFactor
    End Function
    ''' <summary>
    ''' Reads the on-hand quantity for one van and item, and returns 0 when the read throws.
    ''' </summary>
    Friend Function Get_StockOnhandQty(ByVal xVanNo As String, ByVal xItemCode As String) As Integer
        Dim onhandQty As Integer = 0
        Try
            cmdText = " SELECT OnhandQty FROM StockOnVan WHERE VanNo = " & CSQ(xVanNo) & " AND ItemCode = " & CSQ(xItemCode)
            onhandQty = Execute_Scalar_Integer()
        Catch ex As Exception
            onhandQty = 0
        End Try
        Return onhandQty
    End Function
#Region "Export"
    ''' <summary>
    ''' Lists items for export. The LEFT join keeps an item with no barcode, with a NULL
    ''' ItemBarcode, and repeats an item once for each barcode it has.
    ''' </summary>
    Friend Function Select_Product_Export(ByRef dsData As DataSet, ByVal xModifiedOnly As Boolean) As Boolean
        Try
            cmdText = " SELECT I.ItemCode,I.ItemDesc,I.Cost,I.Price,I.ClassCode,I.CategoryCode,I.IsCancel" _
                                 & " ,I.VatStatus,I.UnitName,I.TaxCode" _
                                 & " ,I.Factor1,I.Factor2,I.Factor3,I.Factor4,I.Factor5,I.Factor6,I.Factor7,I.Factor8,I.Factor9,I.Factor10" _
                                 & " ,I.Mix,I.IsCase,I.NoDisc,I.Approved" _
                                 & " ,B.ItemBarcode" _
                                 & " FROM Item I" _
                                 & " LEFT OUTER JOIN Barcode B ON I.ItemCode = B.ItemCode"
            ' Keeps only items not yet marked by Export_Product, that is Exported 0 or NULL.
            ' AddProduct, EditProduct and Approved_Product put items back into this set.
            If xModifiedOnly = True Then
                cmdText = cmdText & " WHERE (I.Exported = 0 OR I.Exported IS NULL)"
            End If
            cmdText = cmdText & " ORDER BY I.ItemCode"
            Fill_DataSet(dsData, "Product")
            Return True
        Catch ex As Exception
            Select_Product_Export = False
            MessageBox.Show(ex.Message, "Select_Product_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Lists every item with class and category names and barcodes. The LEFT joins keep items whose
    ''' class or category row is missing, leaving those names NULL. Category is matched on
    ''' CategoryCode alone, while GetProductAll also matches ClassCode.
    ''' </summary>
    Friend Function Select_Product_Export_Recheck(ByRef dsData As DataSet, ByVal xModifiedOnly As Boolean) As Boolean
        Try
            cmdText = " SELECT I.ItemCode,I.ItemDesc,I.Cost,I.Price,I.ClassCode,I.CategoryCode,I.IsCancel" _
                                 & " ,Class.ClassName,C.CategoryName" _
                                 & " ,B.ItemBarcode" _
                                 & " FROM Item I" _
                                 & " LEFT OUTER JOIN Class ON I.ClassCode = Class.ClassCode" _
                                 & " LEFT OUTER JOIN Category C ON I.CategoryCode = C.CategoryCode" _
                                 & " LEFT OUTER JOIN Barcode B ON I.ItemCode = B.ItemCode"
            cmdText = cmdText & " ORDER BY I.ItemCode"
            Fill_DataSet(dsData, "Product")
            Return True
        Catch ex As Exception
            Select_Product_Export_Recheck = False
            MessageBox.Show(ex.Message, "Select_Product_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Lists items that appear in GroupPriceList under PriceListNo '1'. The outer joins add no
    ''' columns, but the Barcode join repeats an item once for each barcode.
    ''' </summary>
    Friend Function Select_Product_PriceList_Export_Recheck(ByRef dsData As DataSet, ByVal xModifiedOnly As Boolean) As Boolean
        Try
            cmdText = " SELECT I.ItemCode,I.ItemDesc" _
                     & " FROM Item I" _
                     & " LEFT OUTER JOIN Class ON I.ClassCode = Class.ClassCode" _
                     & " LEFT OUTER JOIN Category C ON I.CategoryCode = C.CategoryCode" _
                     & " LEFT OUTER JOIN Barcode B ON I.ItemCode = B.ItemCode" _
                     & " WHERE I.ItemCode IN (SELECT DISTINCT ItemCode FROM GroupPriceList WHERE PriceListNo = '1')"
            cmdText = cmdText & " ORDER BY I.ItemCode"
            Fill_DataSet(dsData, "Product")
            Return True
        Catch ex As Exception
            Select_Product_PriceList_Export_Recheck = False
            MessageBox.Show(ex.Message, "Select_Product_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Sorts in ascending order so the first row is the unit with the smallest factor. It returns
    ''' "" on error.
    ''' </summary>
    Friend Function Get_Smallest_UnitCode(ByVal xItemCode As String) As String
        Try
            cmdText = " SELECT UnitCode FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " ORDER BY UnitFactor ASC"
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Gives the unit price of the smallest-factor unit, or 0 on error.
    ''' </summary>
    Friend Function Get_Smallest_UnitPrice(ByVal xItemCode As String) As Double
        Try
            cmdText = " SELECT UnitPrice FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " ORDER BY UnitFactor ASC"
            Return Execute_Scalar_Double()
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Considers only units with UnitStatus '2' or NULL and takes the one with the largest factor.
    ''' For example, status-2 units with factors 6 and 24 give the 24 unit. It returns "" on error.
    ''' </summary>
    Friend Function Get_Default_UnitCode(ByVal xItemCode As String) As String
        Try
            cmdText = " SELECT UnitCode FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " AND (UnitStatus = '2' OR UnitStatus IS NULL) ORDER BY UnitFactor DESC"
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Gives the factor of the same default unit as Get_Default_UnitCode, or 0 on error.
    ''' </summary>
    Friend Function Get_Default_UnitFactor(ByVal xItemCode As String) As Double
        Try
            cmdText = " SELECT UnitFactor FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " AND (UnitStatus = '2' OR UnitStatus IS NULL) ORDER BY UnitFactor DESC"
            Return Execute_Scalar_Double()
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Gives the price of the same default unit, or 0 on error.
    ''' </summary>
    Friend Function Get_Default_UnitPrice(ByVal xItemCode As String) As Double
        Try
            cmdText = " SELECT UnitPrice FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " AND (UnitStatus = '2' OR UnitStatus IS NULL) ORDER BY UnitFactor DESC"
            Return Execute_Scalar_Double()
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Gives the UnitOfItem barcode of the same default unit, or "" on error.
    ''' </summary>
    Friend Function Get_Defualt_Barcode(ByVal xItemCode As String) As String
        Try
            cmdText = " SELECT Barcode FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " AND (UnitStatus = '2' OR UnitStatus IS NULL) ORDER BY UnitFactor DESC"
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Reads from GroupPriceList for one price list and takes the price of the smallest-factor row.
    ''' </summary>
    Friend Function Get_PriceList_Smallest_UnitPrice(ByVal xItemCode As String, ByVal xPriceListNo As String) As Double
        Try
            cmdText = " SELECT UnitPrice FROM GroupPriceList WHERE PriceListNo = " & CSQ(xPriceListNo) & " AND ItemCode = " & CSQ(xItemCode) & " ORDER BY UnitFactor ASC"
            Return Execute_Scalar_Double()
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' The same price list lookup, taking the largest-factor row instead.
    ''' </summary>
    Friend Function Get_PriceList_Default_UnitPrice(ByVal xItemCode As String, ByVal xPriceListNo As String) As Double
        Try
            cmdText = " SELECT UnitPrice FROM GroupPriceList WHERE PriceListNo = " & CSQ(xPriceListNo) & " AND ItemCode = " & CSQ(xItemCode) & " ORDER BY UnitFactor DESC"
            Return Execute_Scalar_Double()
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Marks one item as exported and stamps ExportedDate with the server's GETDATE(). The Exported
    ''' guard leaves an already exported item and its date untouched. The method returns True
    ''' whenever the statement runs, even when 0 rows changed.
    ''' </summary>
    Friend Function Export_Product(ByVal xItemCode As String) As Boolean
        Try
            cmdText = " UPDATE Item SET Exported = 1 ,ExportedDate = GETDATE() WHERE ItemCode = " & CSQ(xItemCode) & " AND (Exported = 0 OR Exported IS NULL)"
            Me.recordAffect = Execute_NonQuery()
            Return True
        Catch ex As Exception
            Export_Product = False
            MessageBox.Show(ex.Message, "Export_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "SuperSku"
    ''' <summary>
    ''' When xSuperSKUOnly is True, it lists items that are their own SuperSKU; when False, it also
    ''' lists items with no SuperSKU. It fills the "SuperSKU" table.
    ''' </summary>
    Friend Function Select_Product_SuperSKU(ByRef dsData As DataSet, ByVal xSuperSKUOnly As Boolean) As Boolean
        Try
            cmdText = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item"
            If xSuperSKUOnly = True Then
                cmdText = cmdText & " WHERE (SuperSKU = ItemCode)"
            Else
                cmdText = cmdText & " WHERE (SuperSKU = ItemCode OR SuperSKU IS NULL OR SuperSKU = '')"
            End If
            ' The UNION always adds the one item whose code is the literal here, whatever its
            ' SuperSKU. UNION drops duplicate rows, and the ORDER BY sorts the combined result.
            cmdText = cmdText & " UNION SELECT SuperSKU,ItemCode,ItemDesc FROM Item WHERE (ItemCode = '612878')"
            cmdText = cmdText & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "SuperSKU")
            Return True
        Catch ex As Exception
            Select_Product_SuperSKU = False
            MessageBox.Show(ex.Message, "Select_Product_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same list as Select_Product_SuperSKU, but the first SELECT always includes the item being
    ''' edited, so it appears even when it fails the filter.
    ''' </summary>
    Friend Function Select_Product_SuperSKU_Include_Current_Item(ByRef dsData As DataSet, ByVal xItemCode As String, ByVal xSuperSKUOnly As Boolean) As Boolean
        Try
            cmdText = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE ItemCode = " & CSQ(xItemCode)
            ' UNION drops the duplicate when the current item also passes the filter, so it is
            ' listed once.
            cmdText = cmdText & " UNION"
            cmdText = cmdText & " SELECT SuperSKU, ItemCode,ItemDesc FROM Item"
            If xSuperSKUOnly = True Then
                cmdText = cmdText & " WHERE (SuperSKU = ItemCode)"
            Else
                cmdText = cmdText & " WHERE (SuperSKU = ItemCode OR SuperSKU IS NULL OR SuperSKU = '')"
            End If
            cmdText = cmdText & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "SuperSKU")
            Return True
        Catch ex As Exception
            Select_Product_SuperSKU_Include_Current_Item = False
            MessageBox.Show(ex.Message, "Select_Product_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Friend Function Get_Product_SuperSKU(ByVal xSuperSKU As String) As Boolean
        Try
            cmdText = " SELECT ItemCode,ItemDesc ,SuperSKU FROM Item WHERE ItemCode = SuperSKU AND ItemCode = " & CSQ(xSuperSKU)
            Return True
        Catch ex As Exception
            Get_Product_SuperSKU = False
            MessageBox.Show(ex.Message, "Get_Product_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Lists every item pointing at xSuperSKU, including the item itself when its SuperSKU equals
    ''' its own code.
    ''' </summary>
    Friend Function Select_Product_By_SuperSKU(ByRef dsData As DataSet, ByVal xSuperSKU As String) As Boolean
        Try
            cmdText = " SELECT ItemCode,ItemDesc FROM Item WHERE SuperSKU = " & CSQ(xSuperSKU) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
            Return True
        Catch ex As Exception
            Select_Product_By_SuperSKU = False
            MessageBox.Show(ex.Message, "Select_Product_By_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Sets SuperSKU to '' on every item pointing at xSuperSKU, including the item itself when it
    ''' points at itself. It returns True even when 0 rows matched and logs only when rows changed.
    ''' </summary>
    Friend Function Clear_Product_SuperSKU(ByVal xSuperSKU As String) As Boolean
        Try
            cmdText = " UPDATE Item SET SuperSKU = '' WHERE SuperSKU = " & CSQ(xSuperSKU)
            recordAffect = Execute_NonQuery()
            Clear_Product_SuperSKU = recordAffect >= 0
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            Clear_Product_SuperSKU = False
            MessageBox.Show(ex.Message, "Update_Product_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Assigns a SuperSKU to a single item. The result is set to True only when a row changed, so
    ''' an unknown code returns the default False.
    ''' </summary>
    Friend Function Update_Product_SuperSKU(ByVal xItemCode As String, ByVal xSuperSKU As String) As Boolean
        Try
            cmdText = " UPDATE Item SET SuperSKU = " & CSQ(xSuperSKU) & " WHERE ItemCode = " & CSQ(xItemCode)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Update_Product_SuperSKU = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            Update_Product_SuperSKU = False
            MessageBox.Show(ex.Message, "Update_Product_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Sets one SuperSKU on every item in a comma-separated list parsed by QuoteItemCodeList. One
    ''' log entry covers the whole statement.
    ''' </summary>
    Friend Function Update_Product_SuperSKU_Selected(ByVal xSuperSKU As String, ByVal xSelected_ItemCode As String) As Boolean
        Try
            cmdText = " UPDATE Item SET SuperSKU = " & CSQ(xSuperSKU) & " WHERE ItemCode IN (" & QuoteItemCodeList(xSelected_ItemCode) & ")"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Update_Product_SuperSKU_Selected = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            Update_Product_SuperSKU_Selected = False
            MessageBox.Show(ex.Message, "Update_Product_SuperSKU_Selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns True when at least one item, possibly the head item itself, points at xSuperSKU.
    ''' </summary>
    Friend Function Exist_Product_SuperSKU(ByVal xSuperSKU As String) As Boolean
        Try
            cmdText = " SELECT COUNT(ItemCode) FROM Item WHERE SuperSKU = " & CSQ(xSuperSKU)
            recordAffect = Execute_Scalar_Integer()
            If recordAffect >= 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False

        End Try
    End Function
#End Region

    ''' <summary>
    ''' Trims the name, doubles every "]" and wraps the text in brackets, so it stays one
    ''' identifier. For example, "Factor3" becomes "[Factor3]" and "a]b" becomes "[a]]b]".
    ''' </summary>
    Private Function QuoteIdentifier(ByVal name As String) As String
        Return "[" & Convert.ToString(name).Trim().Replace("]", "]]") & "]"
    End Function

    ''' <summary>
    ''' Splits on commas outside single quotes, trims each code, passes it through CSQ and joins the
    ''' results with commas. Inside quotes, a comma is part of the code and two quotes make one
    ''' literal quote. For example, "A1,'B''2',C3" gives A1, B'2 and C3, and "'X,Y', Z" gives X,Y
    ''' and Z. Null or blank input returns "".
    ''' </summary>
    Private Function QuoteItemCodeList(ByVal list As String) As String
        If list Is Nothing OrElse list.Trim().Length = 0 Then
            Return ""
        End If
        Dim result As New System.Text.StringBuilder()
        Dim code As New System.Text.StringBuilder()
        Dim inQuote As Boolean = False
        Dim i As Integer = 0
        While i < list.Length
            Dim c As Char = list(i)
            ' Inside a quoted segment, every character except the closing quote is kept as part of
            ' the code.
            If inQuote Then
                If c = "'"c Then
                    ' A doubled quote inside quotes adds one quote character and skips the second
                    ' one, so 'B''2' yields B'2.
                    If i + 1 < list.Length AndAlso list(i + 1) = "'"c Then
                        code.Append("'"c)
                        i += 1
                    Else
                        inQuote = False
                    End If
                Else
                    code.Append(c)
                End If
            ElseIf c = "'"c Then
                inQuote = True
            ElseIf c = ","c Then
                ' Adds a separator before every code except the first.
                If result.Length > 0 Then result.Append(",")
                result.Append(CSQ(code.ToString().Trim()))
                code.Clear()
            Else
                code.Append(c)
            End If
            i += 1
        End While
        ' The last code has no comma after it, so it is always appended here. A single "A1"
        ' therefore yields one quoted value.
        If result.Length > 0 Then result.Append(",")
        result.Append(CSQ(code.ToString().Trim()))
        Return result.ToString()
    End Function

    ''' <summary>
    ''' The van filter sits in the join condition, and rows are kept when the on-hand or damaged
    ''' quantity is above 0. Item.* adds every Item column, so ItemCode comes from both tables. Rows
    ''' are ordered by van, then item, and fill "ProductStock".
    ''' </summary>
    Friend Function Select_Product_by_Stock(ByRef dsData As DataSet, ByVal xVanNo As String) As Boolean
        Try
            cmdText = " SELECT S.VanNo, S.ItemCode, S.OnhandQty, S.DamageQty , Item.* "
            cmdText &= " FROM StockOnVan S"
            cmdText &= " INNER JOIN Item ON S.ItemCode = Item.Itemcode AND S.VanNo = " & CSQ(xVanNo)
            cmdText &= " WHERE (S.OnhandQty > 0 Or S.DamageQty > 0)"
            cmdText &= " ORDER BY S.VanNo, S.ItemCode"
            Fill_DataSet(dsData, "ProductStock")
            Return True
        Catch ex As Exception
            Select_Product_by_Stock = False
            MessageBox.Show(ex.Message, "Select_Product_by_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class
