''' <summary>
''' Reads and writes product data in the Item table and in the tables tied to it: barcodes, units of
''' an item, super-SKU groupings, van stock and mix components. Each method builds its statement
''' into the inherited command text and then runs it through an inherited execute or fill helper.
''' Most methods build the statement through the private SQL property; the mix region writes
''' sSqlCmdText directly and binds positional ODBC parameters. Because that command text and the
''' result fields are shared, calls on one instance must not overlap. Interactive methods report
''' failures in a message box, while the _Import methods stay silent and leave the text in ERR. Most
''' interactive writes pass the executed statement to LANRERO.Save_Log when a row changes, and add,
''' edit and approve reset Exported so the export selection picks the item up again until
''' Export_Product marks it.
''' </summary>
Public Class Product : Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText, which the inherited execute and fill helpers run without
    ''' taking a statement argument. Every method must therefore assign this before calling a
    ''' helper. The logging methods read it again after execution to hand the exact executed
    ''' statement to Save_Log, so nothing between the execute call and the log call may overwrite
    ''' it.
    ''' </summary>
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared Boolean outcome used by the methods that return True or False. Each of those methods
    ''' assigns it on every path before returning, so a value left over from an earlier call never
    ''' leaks into a later result.
    ''' </summary>
    Private rResult As Boolean

    ''' <summary>
    ''' Last error text from the silent methods. It is assigned only inside Catch blocks and is
    ''' never cleared, so it is meaningful only right after one of those methods has returned False.
    ''' </summary>
    Private _ERR As String

    ''' <summary>
    ''' Read-only access to the import error text. The import methods prefix it with the item code,
    ''' for example "A001 : &lt;message&gt;", while the barcode and delete import methods store the
    ''' bare exception message.
    ''' </summary>
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' In-memory copy of one Item row. GetProduct, Get_Product_by_Salesman_Product and Get_Product
    ''' fill it from a reader, and the add and edit methods turn it back into SQL. The readers never
    ''' fill CompanyID, Approved or SuperSKU, so a record read and then written back through
    ''' EditProduct carries their default values.
    ''' </summary>
    Structure ProductType
        ''' <summary>
        ''' Set True by the reader methods only when a matching row was read. When no row matches,
        ''' it stays False, ItemCode echoes the requested code and IsCancel is '0'c, so callers test
        ''' this field rather than checking for an empty ItemCode.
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
        ''' Single characters read with CChar of the column text, which keeps only its first
        ''' character. They are written back through CSQ as text, while the list filters compare
        ''' IsCancel = 0 as a number.
        ''' </summary>
        Dim IsCancel As Char
        Dim VatStatus As Char
        Dim UnitName As String
        Dim Weight As Double
        Dim TaxCode As String

        ''' <summary>
        ''' The ten factors are Single here, but the readers take them as Double and narrow them
        ''' with CSng, so values beyond Single precision are rounded on the way in. Factor6 steers
        ''' Select_Product_RPT and Factor10 appears in the list views.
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
        ''' AddProduct ignores this field and always inserts 0, whereas EditProduct and both import
        ''' methods write the value carried here.
        ''' </summary>
        Friend Approved As Short
        ''' <summary>
        ''' Written by AddProduct and EditProduct only; the import insert and update leave the
        ''' SuperSKU column untouched.
        ''' </summary>
        Friend SuperSKU As String
    End Structure

#Region "Update_Data"
    ''' <summary>
    ''' Inserts a new Item row and returns the affected row count as a Short, which is 1 on success.
    ''' Exceptions are shown in a message box rather than thrown, so callers check the returned
    ''' count.
    ''' </summary>
    Public Function AddProduct(ByVal record As ProductType) As Short
        Try
            ' The column list and the value list must stay in the same order. Approved is always
            ' inserted as 0, so a new item stays out of the sales lists until Approved_Product
            ' runs. Exported = 0 with a NULL ExportedDate makes the new item appear in the
            ' modified-only export selection.
            SQL = " INSERT INTO Item(ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName " & _
                  ", Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc ,Approved ,SuperSKU ,Exported,ExportedDate )" & _
                  "VALUES( " & mFunction.CSQ(record.ItemCode) & "," & mFunction.CSQ(record.ItemDesc) & _
                  "," & record.Cost & "," & record.Price & "," & record.PackSize & "," & CSQ(record.ClassCode) & "," & CSQ(record.CategoryCode) & "," & CSQ(record.IsCancel) & "," & CSQ(record.VatStatus) & "," & CSQ(record.UnitName) & _
                  "," & record.Weight & "," & CSQ(record.TaxCode) & "," & record.Factor1 & "," & record.Factor2 & "," & record.Factor3 & "," & record.Factor4 & "," & record.Factor5 & "," & record.Factor6 & "," & _
                                                                       record.Factor7 & "," & record.Factor8 & "," & record.Factor9 & "," & record.Factor10 & "," & record.Mix & "," & record.IsCase & "," & record.NoDisc & "," & 0 & "," & CSQ(record.SuperSKU) & ",0,NULL)"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' The log call passes the command text still held in SQL, so it records the exact
                ' insert. AddProduct and AddBarcode put the 1 in the second flag slot, the edit
                ' methods in the third, and the delete methods in the fourth.
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "AddProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Overwrites every editable column of the row matched by ItemCode and returns the affected
    ''' count. The item code itself cannot be changed here. An unknown code updates 0 rows, returns
    ''' 0 and writes no log entry.
    ''' </summary>
    Public Function EditProduct(ByVal record As ProductType) As Short
        Try
            ' Approved is written from the record rather than left as it was. The statement also
            ' sets Exported back to 0 and ExportedDate to NULL, so every edit queues the item for
            ' the next modified-only export.
            SQL = " UPDATE Item SET ItemDesc = " & CSQ(record.ItemDesc) & ", Cost = " & record.Cost & ", Price = " & record.Price & ", PackSize = " & record.PackSize & ", ClassCode = " & CSQ(record.ClassCode) & ", CategoryCode = " & CSQ(record.CategoryCode) & ", IsCancel = " & CSQ(record.IsCancel) & ", VatStatus = " & CSQ(record.VatStatus) & ", UnitName = " & CSQ(record.UnitName) & _
                  ", Weight = " & record.Weight & ", TaxCode = " & CSQ(record.TaxCode) & ", Factor1 = " & record.Factor1 & ", Factor2 = " & record.Factor2 & ", Factor3 = " & record.Factor3 & ", Factor4 = " & record.Factor4 & ", Factor5 = " & record.Factor5 & ", Factor6 = " & record.Factor6 & ", Factor7 = " & record.Factor7 & ", Factor8 = " & record.Factor8 & ", Factor9 = " & record.Factor9 & ", Factor10 = " & record.Factor10 & _
                  ", Mix = " & record.Mix & ", IsCase = " & record.IsCase & ", NoDisc = " & record.NoDisc & ", Approved = " & record.Approved & ", SuperSKU = " & CSQ(record.SuperSKU) & ", Exported = 0, ExportedDate = NULL" & _
                  " WHERE ItemCode = " & CSQ(record.ItemCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EditProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Silent insert for batch imports. It returns True only when a row was inserted, and on
    ''' failure it stores "code : message" in ERR instead of showing a dialog, so one bad row does
    ''' not stop a loop waiting for the user.
    ''' </summary>
    Public Function AddProduct_Import(ByVal record As ProductType) As Boolean
        Try
            ' The column list leaves out SuperSKU, Exported and ExportedDate. Those columns are
            ' not set by this insert, unlike in AddProduct, so the new row is not explicitly
            ' queued for the modified-only export.
            SQL = "INSERT INTO Item(ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName"
            SQL = SQL & ", Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10"
            SQL = SQL & ", Mix, IsCase, NoDisc"
            SQL = SQL & ",Approved)"
            SQL = SQL & " VALUES("

            SQL = SQL & CSQ(record.ItemCode)
            SQL = SQL & ", " & CSQ(record.ItemDesc)
            SQL = SQL & ", " & record.Cost
            SQL = SQL & ", " & record.Price
            SQL = SQL & ", " & record.PackSize
            SQL = SQL & ", " & CSQ(record.ClassCode)
            SQL = SQL & ", " & CSQ(record.CategoryCode)
            SQL = SQL & ", " & CSQ(record.IsCancel)
            SQL = SQL & ", " & CSQ(record.VatStatus)
            SQL = SQL & ", " & CSQ(record.UnitName)
            SQL = SQL & ", " & record.Weight
            SQL = SQL & ", " & CSQ(record.TaxCode)
            SQL = SQL & ", " & record.Factor1
            SQL = SQL & ", " & record.Factor2
            SQL = SQL & ", " & record.Factor3
            SQL = SQL & ", " & record.Factor4
            SQL = SQL & ", " & record.Factor5
            SQL = SQL & ", " & record.Factor6
            SQL = SQL & ", " & record.Factor7
            SQL = SQL & ", " & record.Factor8
            SQL = SQL & ", " & record.Factor9
            SQL = SQL & ", " & record.Factor10
            SQL = SQL & ", " & record.Mix
            SQL = SQL & ", " & record.IsCase
            SQL = SQL & ", " & record.NoDisc
            ' Unlike AddProduct, the import takes Approved from the record, so imported items can
            ' arrive already approved.
            SQL = SQL & ", " & record.Approved
            SQL = SQL & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            _ERR = record.ItemCode & " : " & ex.Message
            rResult = False
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Silent full update for imports, matched by ItemCode. It returns False both on an exception
    ''' and when no row has that code, so a caller can treat False as a cue to insert through
    ''' AddProduct_Import instead.
    ''' </summary>
    Public Function EditProduct_Import(ByVal record As ProductType) As Boolean
        Try
            SQL = " UPDATE Item SET"
            SQL = SQL & " ItemDesc = " & CSQ(record.ItemDesc)
            SQL = SQL & ", Cost = " & record.Cost
            SQL = SQL & ", Price = " & record.Price
            SQL = SQL & ", PackSize = " & record.PackSize
            SQL = SQL & ", ClassCode = " & CSQ(record.ClassCode)
            SQL = SQL & ", CategoryCode = " & CSQ(record.CategoryCode)
            SQL = SQL & ", IsCancel = " & CSQ(record.IsCancel)
            SQL = SQL & ", VatStatus = " & CSQ(record.VatStatus)
            SQL = SQL & ", UnitName = " & CSQ(record.UnitName)
            SQL = SQL & ", Weight = " & record.Weight
            SQL = SQL & ", TaxCode = " & CSQ(record.TaxCode)
            SQL = SQL & ", Factor1 = " & record.Factor1
            SQL = SQL & ", Factor2 = " & record.Factor2
            SQL = SQL & ", Factor3 = " & record.Factor3
            SQL = SQL & ", Factor4 = " & record.Factor4
            SQL = SQL & ", Factor5 = " & record.Factor5
            SQL = SQL & ", Factor6 = " & record.Factor6
            SQL = SQL & ", Factor7 = " & record.Factor7
            SQL = SQL & ", Factor8 = " & record.Factor8
            SQL = SQL & ", Factor9 = " & record.Factor9
            SQL = SQL & ", Factor10 = " & record.Factor10
            SQL = SQL & ", Mix = " & record.Mix
            SQL = SQL & ", IsCase = " & record.IsCase
            SQL = SQL & ", NoDisc = " & record.NoDisc
            ' SuperSKU and the export columns are not touched, so an imported edit does not reset
            ' the export state the way EditProduct does.
            SQL = SQL & ", Approved = " & record.Approved
            SQL = SQL & " WHERE ItemCode = " & CSQ(record.ItemCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            _ERR = record.ItemCode & " : " & ex.Message
            rResult = False
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Silent delete used by imports; deleting a code that does not exist still succeeds.
    ''' </summary>
    Public Function DeleteProduct_Import(ByVal iItemCode As String) As Boolean
        Try
            SQL = "DELETE FROM Item"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)

            recordAffect = Execute_NonQuery(False)
            ' Any non-negative count counts as success, so 0 rows deleted returns True. Only an
            ' exception yields False, with the message left in ERR without an item code prefix.
            rResult = recordAffect >= 0
        Catch ex As Exception
            _ERR = ex.Message
            rResult = False
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Changes only the description of an existing item. It returns False when the code matches no
    ''' row, and on an exception it stores the bare message in ERR.
    ''' </summary>
    Friend Function Update_ItemDesc_Import(ByVal rItem As ProductType) As Boolean
        Try
            SQL = " UPDATE Item SET"
            SQL = SQL & " ItemDesc = " & CSQ(rItem.ItemDesc)
            SQL = SQL & " WHERE ItemCode = " & CSQ(rItem.ItemCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            rResult = False
        End Try
        Return rResult
    End Function
#End Region

#Region "Check Record in transaction"
    ''' <summary>
    ''' Counts the rows in a caller-named table whose ItemCode equals the given code, so the table
    ''' must have an ItemCode column. The count is narrowed to Short, and 0 is returned when the
    ''' query throws, after the message box.
    ''' </summary>
    Public Function IsItem_Exist_In_OtherTable(ByVal iItemCode As String, ByVal tblName As String) As Short
        Dim vRec As Integer
        Try
            SQL = "select count(*) from " & tblName & " where ItemCode =" & CSQ(iItemCode)
            vRec = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return CShort(vRec)
    End Function
    Public Function IsItem_Exist_In_PromItem(ByVal iItemCode As String) As Short
        Dim vRec As Integer
        Try
            ' Here the item code is matched against PromCode rather than ItemCode, and only rows
            ' of the two listed PromType values are counted.
            SQL = "select count(*) from PromItem where PromType IN ('DCI','FRI') and PromCode =" & CSQ(iItemCode)
            vRec = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return CShort(vRec)
    End Function
    Public Function IsItem_Exist_In_PromGroupItem(ByVal iItemCode As String) As Short
        Dim vRec As Integer
        Try
            SQL = "select count(*) from PromGroupItem where ItemCode =" & CSQ(iItemCode)
            vRec = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return CShort(vRec)
    End Function
    Public Function IsItem_Exist_In_UnitOfItem(ByVal iItemCode As String) As Short
        Dim vRec As Integer
        Try
            SQL = "select count(*) from UnitOfItem where ItemCode =" & CSQ(iItemCode)
            vRec = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return CShort(vRec)
    End Function
#End Region

#Region "Delete Data"
    ''' <summary>
    ''' Removes only the Item row. Barcode and UnitOfItem rows are removed by their own delete
    ''' methods, and the IsItem_Exist checks report other tables that still refer to the code.
    ''' </summary>
    Public Function DeleteProductByItemCode(ByVal iItemCode As String) As Short
        Try
            SQL = "DELETE FROM Item"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from product!" & vbCrLf & ex.Message, "DeleteProductByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Same delete as DeleteBarcodeByItemCode, including the log call; it removes every barcode
    ''' attached to the item and returns how many were removed.
    ''' </summary>
    Public Function DeleteBarcodeItemCode(ByVal iItemCode As String) As Short
        Try
            SQL = "DELETE FROM Barcode"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from product!" & vbCrLf & ex.Message, "DeleteProductByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Removes every unit definition of the item and logs the statement when at least one row went.
    ''' </summary>
    Public Function DeleteUnitOfItemByItemCode(ByVal iItemCode As String) As Short
        Try
            SQL = "DELETE FROM UnitOfItem"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from product!" & vbCrLf & ex.Message, "DeleteProductByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function
#End Region

#Region "Get Data"
    ''' <summary>
    ''' Inner joins mean an item whose class, or whose class and category pair, has no matching row
    ''' is left out of the result. Category is matched on both codes, so a category code is looked
    ''' up within its class.
    ''' </summary>
    Public Function GetProductAll() As DataSet
        Dim dsData As DataSet = New DataSet
        Try
            SQL = " SELECT Item.ItemCode,Item.ItemDesc"
            SQL = SQL & " ,Class.ClassName,Category.CategoryName"
            SQL = SQL & " ,Item.ClassCode,Item.CategoryCode"
            SQL = SQL & " ,Item.PackSize,Item.Cost,Item.Price,Item.Factor10,Item.IsCase,Item.NoDisc,Item.IsCancel"
            SQL = SQL & " FROM Item"
            SQL = SQL & " INNER JOIN Category ON Item.CategoryCode = Category.CategoryCode"
            SQL = SQL & " AND Item.ClassCode = Category.ClassCode"
            SQL = SQL & " INNER JOIN Class ON Item.ClassCode = Class.ClassCode"
            SQL = SQL & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Returns only approved, non-cancelled items of one class, ordered by code. When a sales
    ''' number is given, the result is further limited to items in that salesperson's product group.
    ''' </summary>
    Public Function GetProductByClass(ByVal iClassCode As String, Optional ByVal iSalesNo As String = "") As DataSet
        Dim dsData As DataSet = New DataSet
        Try
            SQL = "SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName"
            SQL = SQL & ", Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            SQL = SQL & " FROM Item"
            SQL = SQL & " WHERE ClassCode = " & CSQ(iClassCode)
            SQL = SQL & " AND Approved = 1"
            SQL = SQL & " AND IsCancel = 0"
            ' The subquery compares GroupCode with a scalar lookup. If the sales number has no
            ' Sales row, the comparison is against NULL and no item passes, so an unknown
            ' salesperson yields an empty table rather than the whole class.
            If iSalesNo.Length > 0 Then
                SQL = SQL & " AND ItemCode "
                SQL = SQL & " IN (SELECT DISTINCT ItemCode FROM ProductGroupDetail "
                SQL = SQL & " WHERE GroupCode = (SELECT GroupCode FROM Sales WHERE SalesNo = " & CSQ(iSalesNo) & "))"
            End If
            SQL = SQL & " ORDER BY ItemCode"

            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Same filters as GetProductByClass, keyed on CategoryCode instead.
    ''' </summary>
    Public Function GetProductByCategory(ByVal iCategoryCode As String, Optional ByVal iSalesNo As String = "") As DataSet
        Dim dsData As DataSet = New DataSet
        Try
            SQL = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName"
            SQL = SQL & ", Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            SQL = SQL & " FROM Item"
            SQL = SQL & " WHERE CategoryCode = " & CSQ(iCategoryCode)
            SQL = SQL & " AND Approved = 1"
            SQL = SQL & " AND IsCancel = 0"
            If iSalesNo.Length > 0 Then
                SQL = SQL & " AND ItemCode "
                SQL = SQL & " IN (SELECT DISTINCT ItemCode FROM ProductGroupDetail "
                SQL = SQL & " WHERE GroupCode = (SELECT GroupCode FROM Sales WHERE SalesNo = " & CSQ(iSalesNo) & "))"
            End If
            SQL = SQL & " ORDER BY ItemCode"

            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductByCategory", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Fetches one item's full column set, including SuperSKU, into table Product. An unknown code
    ''' gives a table with no rows rather than an error.
    ''' </summary>
    Public Function GetProductByItemCode(ByVal iItemCode As String) As DataSet
        Dim dsData As DataSet = New DataSet
        Try

            SQL = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode " & _
                  ", IsCancel, VatStatus, UnitName, Weight, TaxCode " & _
                  ", Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10 " & _
                  ", Mix, IsCase, NoDisc , SuperSKU FROM Item" & _
                  " WHERE ItemCode = " & CSQ(iItemCode)

            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Single-item form of GetProductAll with the class and category names joined in. An item whose
    ''' class or category row is missing returns no row, even though the item exists.
    ''' </summary>
    Public Function GetProductByItemCode_View(ByVal iItemCode As String) As DataSet
        Dim dsData As DataSet = New DataSet
        Try
            SQL = " SELECT Item.ItemCode,Item.ItemDesc"
            SQL = SQL & " ,Class.ClassName,Category.CategoryName"
            SQL = SQL & " ,Item.ClassCode,Item.CategoryCode"
            SQL = SQL & " ,Item.PackSize,Item.Cost,Item.Price,Item.Factor10,Item.IsCase,Item.NoDisc,Item.IsCancel"
            SQL = SQL & " FROM Item"
            SQL = SQL & " INNER JOIN Category ON Item.CategoryCode = Category.CategoryCode"
            SQL = SQL & " AND Item.ClassCode = Category.ClassCode"
            SQL = SQL & " INNER JOIN Class ON Item.ClassCode = Class.ClassCode"
            SQL = SQL & " WHERE Item.ItemCode = " & CSQ(iItemCode)
            SQL = SQL & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductByItemCode_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Selects the code back, so the result equals the input when the item exists and is otherwise
    ''' whatever the scalar helper yields for no row. This works as an existence test that returns a
    ''' string.
    ''' </summary>
    Public Function GetProductCode(ByVal iItemCode As String) As String
        Dim vRecord As String = ""
        Try
            SQL = "SELECT ItemCode FROM Item WHERE ItemCode = " & CSQ(iItemCode)
            vRecord = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vRecord
    End Function
    Public Function GetProductName(ByVal iItemCode As String) As String
        Dim vRecord As String = ""
        Try
            SQL = "SELECT ItemDesc FROM Item"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)
            vRecord = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vRecord
    End Function
    ''' <summary>
    ''' Reads one item, whether or not it is approved or cancelled, into a ProductType. Only the
    ''' ODBC connection type is handled; for any other type the structure comes back at its
    ''' defaults, with IsRecord False and ItemCode unset.
    ''' </summary>
    Public Function GetProduct(ByVal iItemCode As String) As ProductType
        Dim rProduct As ProductType = Nothing
        Try
            SQL = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName"
            SQL = SQL & ", Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            SQL = SQL & " FROM Item"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)

            ' Execute_Reader leaves its result in the inherited Odbc_Dr, which is read and then
            ' closed below.
            Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    ' Only the first row is consumed; ItemCode is expected to be unique.
                    If Odbc_Dr.Read Then
                        rProduct.IsRecord = True
                        rProduct.ItemCode = Convert.ToString(Odbc_Dr("ItemCode"))
                        rProduct.ItemDesc = Convert.ToString(Odbc_Dr("ItemDesc"))
                        rProduct.Cost = Convert.ToDouble(Odbc_Dr("Cost"))
                        rProduct.Price = Convert.ToDouble(Odbc_Dr("Price"))
                        ' The column is converted to a 32-bit integer first and then narrowed with
                        ' CShort, so a pack size above 32767 throws and ends up in the message
                        ' box.
                        rProduct.PackSize = CShort(Convert.ToInt32(Odbc_Dr("PackSize")))
                        rProduct.ClassCode = Convert.ToString(Odbc_Dr("ClassCode"))
                        rProduct.CategoryCode = Convert.ToString(Odbc_Dr("CategoryCode"))
                        rProduct.IsCancel = CChar(Convert.ToString(Odbc_Dr("IsCancel")))
                        rProduct.VatStatus = CChar(Convert.ToString(Odbc_Dr("VatStatus")))

                        rProduct.UnitName = Convert.ToString(Odbc_Dr("UnitName"))
                        rProduct.Weight = Convert.ToDouble(Odbc_Dr("Weight"))
                        rProduct.TaxCode = Convert.ToString(Odbc_Dr("TaxCode"))

                        ' Converting through Double accepts whatever numeric column type the
                        ' driver returns before the value is narrowed to Single.
                        rProduct.Factor1 = CSng(Convert.ToDouble(Odbc_Dr("Factor1")))
                        rProduct.Factor2 = CSng(Convert.ToDouble(Odbc_Dr("Factor2")))
                        rProduct.Factor3 = CSng(Convert.ToDouble(Odbc_Dr("Factor3")))
                        rProduct.Factor4 = CSng(Convert.ToDouble(Odbc_Dr("Factor4")))
                        rProduct.Factor5 = CSng(Convert.ToDouble(Odbc_Dr("Factor5")))
                        rProduct.Factor6 = CSng(Convert.ToDouble(Odbc_Dr("Factor6")))
                        rProduct.Factor7 = CSng(Convert.ToDouble(Odbc_Dr("Factor7")))
                        rProduct.Factor8 = CSng(Convert.ToDouble(Odbc_Dr("Factor8")))
                        rProduct.Factor9 = CSng(Convert.ToDouble(Odbc_Dr("Factor9")))
                        rProduct.Factor10 = CSng(Convert.ToDouble(Odbc_Dr("Factor10")))
                        rProduct.Mix = Convert.ToInt16(Odbc_Dr("Mix"))

                        rProduct.IsCase = Convert.ToInt16(Odbc_Dr("IsCase"))
                        rProduct.NoDisc = Convert.ToInt16(Odbc_Dr("NoDisc"))
                    Else
                        rProduct.IsRecord = False
                        rProduct.ItemCode = iItemCode
                        rProduct.IsCancel = "0"c
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closes the reader on the exception path too, where the explicit close above was
            ' skipped, so the shared reader is not left open for the next query.
            If Odbc_Dr IsNot Nothing AndAlso Not Odbc_Dr.IsClosed Then Odbc_Dr.Close()
        End Try
        Return rProduct
    End Function

    ''' <summary>
    ''' Same read as GetProduct, but the item is returned only if it belongs to the product group of
    ''' the given salesperson. Otherwise IsRecord is False, exactly as for an unknown code.
    ''' </summary>
    Public Function Get_Product_by_Salesman_Product(ByVal xItemCode As String, ByVal xSalesNo As String) As ProductType
        Dim rProduct As ProductType = Nothing
        Try
            SQL = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName, Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            SQL = SQL & " FROM Item"
            SQL = SQL & " WHERE ItemCode = " & CSQ(xItemCode)
            ' The group subquery yields NULL for an unknown sales number, so no row matches and
            ' the result is IsRecord False.
            SQL = SQL & " AND ItemCode"
            SQL = SQL & " IN (SELECT DISTINCT ItemCode FROM ProductGroupDetail "
            SQL = SQL & " WHERE GroupCode = (SELECT GroupCode FROM Sales WHERE SalesNo = " & CSQ(xSalesNo) & "))"

            Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rProduct.IsRecord = True
                        rProduct.ItemCode = Convert.ToString(Odbc_Dr("ItemCode"))
                        rProduct.ItemDesc = Convert.ToString(Odbc_Dr("ItemDesc"))
                        rProduct.Cost = Convert.ToDouble(Odbc_Dr("Cost"))
                        rProduct.Price = Convert.ToDouble(Odbc_Dr("Price"))
                        rProduct.PackSize = CShort(Convert.ToInt32(Odbc_Dr("PackSize")))
                        rProduct.ClassCode = Convert.ToString(Odbc_Dr("ClassCode"))
                        rProduct.CategoryCode = Convert.ToString(Odbc_Dr("CategoryCode"))
                        rProduct.IsCancel = CChar(Convert.ToString(Odbc_Dr("IsCancel")))
                        rProduct.VatStatus = CChar(Convert.ToString(Odbc_Dr("VatStatus")))

                        rProduct.UnitName = Convert.ToString(Odbc_Dr("UnitName"))
                        rProduct.Weight = Convert.ToDouble(Odbc_Dr("Weight"))
                        rProduct.TaxCode = Convert.ToString(Odbc_Dr("TaxCode"))

                        rProduct.Factor1 = CSng(Convert.ToDouble(Odbc_Dr("Factor1")))
                        rProduct.Factor2 = CSng(Convert.ToDouble(Odbc_Dr("Factor2")))
                        rProduct.Factor3 = CSng(Convert.ToDouble(Odbc_Dr("Factor3")))
                        rProduct.Factor4 = CSng(Convert.ToDouble(Odbc_Dr("Factor4")))
                        rProduct.Factor5 = CSng(Convert.ToDouble(Odbc_Dr("Factor5")))
                        rProduct.Factor6 = CSng(Convert.ToDouble(Odbc_Dr("Factor6")))
                        rProduct.Factor7 = CSng(Convert.ToDouble(Odbc_Dr("Factor7")))
                        rProduct.Factor8 = CSng(Convert.ToDouble(Odbc_Dr("Factor8")))
                        rProduct.Factor9 = CSng(Convert.ToDouble(Odbc_Dr("Factor9")))
                        rProduct.Factor10 = CSng(Convert.ToDouble(Odbc_Dr("Factor10")))
                        rProduct.Mix = Convert.ToInt16(Odbc_Dr("Mix"))

                        rProduct.IsCase = Convert.ToInt16(Odbc_Dr("IsCase"))
                        rProduct.NoDisc = Convert.ToInt16(Odbc_Dr("NoDisc"))
                    Else
                        rProduct.IsRecord = False
                        rProduct.ItemCode = xItemCode
                        rProduct.IsCancel = "0"c
                    End If
                    Odbc_Dr.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Odbc_Dr IsNot Nothing AndAlso Not Odbc_Dr.IsClosed Then Odbc_Dr.Close()
        End Try
        Return rProduct
    End Function
    ''' <summary>
    ''' The field name is pasted in as a column, so a value such as Factor9 produces a SELECT of
    ''' that one column for the item. The result is read as a Double, and 0 is returned after the
    ''' message box if the query throws.
    ''' </summary>
    Public Function GetProductFactor(ByVal iItemCode As String, ByVal iFactorField As String) As Double
        Dim vRecord As Double = 0
        Try
            SQL = "SELECT " & iFactorField & " FROM Item WHERE ItemCode = " & CSQ(iItemCode)
            vRecord = Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vRecord
    End Function
    Public Function GetCategoryCode(ByVal iItemCode As String) As String
        Dim vRecord As String = ""
        Try
            SQL = "SELECT CategoryCode FROM Item"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)
            vRecord = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetCategoryCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vRecord
    End Function
    Public Function GetClassCode(ByVal iItemCode As String) As String
        Dim vRecord As String = ""
        Try
            SQL = "SELECT ClassCode FROM Item"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)
            vRecord = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetClassCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vRecord
    End Function
    ''' <summary>
    ''' Read through the integer scalar helper and narrowed with CShort, so a stored pack size above
    ''' 32767 fails and returns 0 after the message box.
    ''' </summary>
    Public Function GetPackSize(ByVal iItemCode As String) As Int16
        Dim vRecord As Short = 0
        Try
            SQL = "SELECT PackSize FROM Item"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)
            vRecord = CShort(Execute_Scalar_Integer(False))
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetPackSize", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vRecord
    End Function
    ''' <summary>
    ''' Runs the same statement as GetClassCode; the two differ only in the caption of the error
    ''' box.
    ''' </summary>
    Public Function GetClassCodeByItemCode(ByVal iItemCode As String) As String
        Dim vRecord As String = ""
        Try
            SQL = "SELECT ClassCode FROM Item"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)
            vRecord = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetClassCodeByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vRecord
    End Function
    Public Function GetCategoryCodeByItemCode(ByVal iItemCode As String) As String
        Dim vRecord As String = ""
        Try
            SQL = " SELECT CategoryCode FROM Item"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)
            vRecord = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetCategoryCodeByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vRecord
    End Function
    ''' <summary>
    ''' With no ORDER BY, an item that has several barcodes returns whichever row the database
    ''' yields first, so the result is one barcode and not a fixed one.
    ''' </summary>
    Public Function GetBarcodeByItemCode(ByVal iItemCode As String) As String
        Dim vRecord As String = ""
        Try
            SQL = "SELECT ItemBarcode FROM Barcode"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)
            vRecord = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read barcode data!" & vbCrLf & ex.Message, "GetBarcodeByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return vRecord
    End Function
    ''' <summary>
    ''' With xSuperSKU True, an item is kept when it heads its own group (SuperSKU equals ItemCode)
    ''' or has no group (NULL or empty). For example, A with SuperSKU A and C with none are listed,
    ''' while B with SuperSKU A is left out.
    ''' </summary>
    Public Function GetProductForLookup(ByVal xSuperSKU As Boolean) As DataTable
        Dim rDataTable As DataTable = New DataTable("Product")
        Try
            If xSuperSKU Then
                SQL = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE (SuperSKU = ItemCode OR SuperSKU IS NULL OR SuperSKU = '') ORDER BY ItemCode"
            Else
                SQL = "SELECT SuperSKU, ItemCode,ItemDesc FROM Item ORDER BY ItemCode"
            End If

            Fill_DataTable(rDataTable, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductForLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDataTable
    End Function

    ''' <summary>
    ''' Parameterless lookup: every item with SuperSKU, code and description, whatever its approval
    ''' or cancel state.
    ''' </summary>
    Public Function GetProductForLookup() As DataTable
        Dim rDataTable As DataTable = New DataTable("Product")
        Try
            SQL = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item ORDER BY ItemCode"
            Fill_DataTable(rDataTable, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductForLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDataTable
    End Function
    ''' <summary>
    ''' Class-limited form of the lookup above, keeping heads and ungrouped items when xSuperSKU is
    ''' True.
    ''' </summary>
    Public Function GetProductForLookup_Class(ByVal iClassCode As String, ByVal xSuperSKU As Boolean) As DataTable
        Dim rDataTable As DataTable = New DataTable("Product")
        Try
            If xSuperSKU Then
                SQL = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE (SuperSKU = ItemCode OR SuperSKU IS NULL OR SuperSKU = '') AND ClassCode = " & CSQ(iClassCode) & " ORDER BY ItemCode"
            Else
                SQL = "SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE ClassCode = " & CSQ(iClassCode) & " ORDER BY ItemCode"
            End If

            Fill_DataTable(rDataTable, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductForLookup_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDataTable
    End Function
    Public Function GetProductForLookup_Class(ByVal iClassCode As String) As DataTable
        Dim rDataTable As DataTable = New DataTable("Product")
        Try
            SQL = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE  ClassCode = " & CSQ(iClassCode) & " ORDER BY ItemCode"
            Fill_DataTable(rDataTable, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductForLookup_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDataTable
    End Function
    ''' <summary>
    ''' Unlike the class version, the True branch keeps only group heads (SuperSKU = ItemCode), so
    ''' ungrouped items with a NULL or empty SuperSKU are not listed.
    ''' </summary>
    Public Function GetProductForLookup_Category(ByVal iCategoryCode As String, ByVal xSuperSKU As Boolean) As DataTable
        Dim rDataTable As DataTable = New DataTable("Product")
        Try
            If xSuperSKU Then
                SQL = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE (SuperSKU = ItemCode) AND CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Else
                SQL = "SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            End If

            Fill_DataTable(rDataTable, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductForLookup_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDataTable
    End Function
    Public Function GetProductForLookup_Category(ByVal iCategoryCode As String) As DataTable
        Dim rDataTable As DataTable = New DataTable("Product")
        Try
            SQL = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE  CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Fill_DataTable(rDataTable, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductForLookup_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDataTable
    End Function
    ''' <summary>
    ''' A call with one string argument binds to this overload rather than the Boolean one. It
    ''' filters by category and returns no SuperSKU column.
    ''' </summary>
    Public Function GetProductForLookup(ByVal iCategoryCode As String) As DataTable
        Dim rDataTable As DataTable = New DataTable("Product")
        Try
            SQL = "SELECT ItemCode,ItemDesc FROM Item WHERE CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Fill_DataTable(rDataTable, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductForLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDataTable
    End Function
    ''' <summary>
    ''' Class and category must both match. As in the category lookup, True keeps only group heads.
    ''' </summary>
    Public Function GetProductForLookup(ByVal iClassCode As String, ByVal iCategoryCode As String, ByVal xSuperSKU As Boolean) As DataTable
        Dim rDataTable As DataTable = New DataTable("Product")
        Try
            If xSuperSKU Then
                SQL = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE (SuperSKU = ItemCode) AND ClassCode = " & CSQ(iClassCode) & " AND CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Else
                SQL = "SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE ClassCode = " & CSQ(iClassCode) & " AND CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            End If

            Fill_DataTable(rDataTable, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductForLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDataTable
    End Function
    Public Function GetProductForLookup(ByVal iClassCode As String, ByVal iCategoryCode As String) As DataTable
        Dim rDataTable As DataTable = New DataTable("Product")
        Try
            SQL = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE  ClassCode = " & CSQ(iClassCode) & " AND CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Fill_DataTable(rDataTable, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductForLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDataTable
    End Function
    ''' <summary>
    ''' Both branches return only IsCase = 1 items. True keeps the case items that head a group,
    ''' while False keeps only case items with no group at all, so a grouped non-head case item
    ''' appears in neither list.
    ''' </summary>
    Public Function GetProductIsCase(ByVal xSuperSKU As Boolean) As DataTable
        Dim rDataTable As DataTable = New DataTable("Product")
        Try
            If xSuperSKU Then
                SQL = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE (SuperSKU = ItemCode) AND IsCase = 1 ORDER BY ItemCode"
            Else
                SQL = "SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE IsCase = 1 AND (SuperSKU ='' OR SuperSKU IS NULL) ORDER BY ItemCode"
            End If

            Fill_DataTable(rDataTable, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductIsCase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDataTable
    End Function
    ''' <summary>
    ''' Returns every item of one fixed category code, regardless of approval or cancel state.
    ''' </summary>
    Public Function GetProductBottle() As DataTable
        Dim rDataTable As DataTable = New DataTable("Product")
        Try
            SQL = "SELECT ItemCode,ItemDesc FROM Item WHERE CategoryCode = '999' ORDER BY ItemCode"
            Fill_DataTable(rDataTable, "Product")
        Catch ex As Exception
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProductBottle", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rDataTable
    End Function
#End Region

#Region "Update Data Barcode"
    ''' <summary>
    ''' Links a barcode to an item and logs the insert. Returns the affected count, 1 on success; a
    ''' duplicate or otherwise rejected insert is reported in the message box.
    ''' </summary>
    Public Function AddBarcode(ByVal iBarcode As String, ByVal iItemCode As String) As Short
        Try
            SQL = "INSERT INTO Barcode(ItemBarcode, ItemCode)"
            SQL = SQL & " VALUES("
            SQL = SQL & CSQ(iBarcode)
            SQL = SQL & ", " & CSQ(iItemCode)
            SQL = SQL & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to barcode!" & vbCrLf & ex.Message, "AddBarcode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

#Region "Exist_BarcodeUnitOfItem"
    ''' <summary>
    ''' Counts UnitOfItem rows that carry this barcode. It stores the count in the shared
    ''' recordAffect and returns False, after a message box, if the query fails.
    ''' </summary>
    Function IsExist_BarcodeUnitOfItem(ByVal byBarCode As String) As Boolean

        Try
            SQL = "select count(*) from UnitOfItem WHERE Barcode =" & CSQ(byBarCode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                rResult = True
            Else
                rResult = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "IsExist_BarcodeUnitOfItem")
            Return False
        End Try
        Return rResult
    End Function
#End Region

    ''' <summary>
    ''' Silent barcode insert for imports; on failure the bare exception message goes to ERR and
    ''' False is returned.
    ''' </summary>
    Public Function AddBarcode_Import(ByVal iBarcode As String, ByVal iItemCode As String) As Boolean
        Try
            SQL = "INSERT INTO Barcode(ItemBarcode, ItemCode)"
            SQL = SQL & " VALUES("
            SQL = SQL & CSQ(iBarcode)
            SQL = SQL & ", " & CSQ(iItemCode)
            SQL = SQL & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            rResult = False
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Re-points an existing barcode to another item and returns the count, 0 when the barcode does
    ''' not exist. This change is not logged.
    ''' </summary>
    Public Function EditBarcode(ByVal iBarcode As String, ByVal iItemCode As String) As Short
        Try
            SQL = "UPDATE Barcode SET ItemCode = " & CSQ(iItemCode)
            SQL = SQL & " WHERE ItemBarCode = " & CSQ(iBarcode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to barcode!" & vbCrLf & ex.Message, "EditBarcode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Import form of EditBarcode; False means either no such barcode or an exception, with ERR set
    ''' only for the exception.
    ''' </summary>
    Public Function EditBarcode_Import(ByVal iBarcode As String, ByVal iItemCode As String) As Boolean
        Try
            SQL = "UPDATE Barcode SET ItemCode = " & CSQ(iItemCode)
            SQL = SQL & " WHERE ItemBarCode = " & CSQ(iBarcode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            rResult = False
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Removes a single barcode and returns the count; this delete is not logged.
    ''' </summary>
    Public Function DeleteBarcodeByBarcode(ByVal iBarcode As String) As Short
        Try
            SQL = "DELETE FROM Barcode"
            SQL = SQL & " WHERE ItemBarcode = " & CSQ(iBarcode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record from barcode!" & vbCrLf & ex.Message, "DeleteBarcodeByBarcode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Removes all barcodes of an item and logs the delete when any row went.
    ''' </summary>
    Public Function DeleteBarcodeByItemCode(ByVal iItemCode As String) As Short
        Try
            SQL = "DELETE FROM Barcode"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from barcode!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function
#End Region

#Region " Method Statement "
    ''' <summary>
    ''' Both branches name their barcode column BarCode, so the resulting Barcode table has the same
    ''' two columns whichever source table is chosen. The table name is compared case-insensitively.
    ''' </summary>
    Friend Function Select_Barcode_ListView(ByRef dsData As DataSet, ByVal _Search_Barcode_Table As String) As DataSet
        Dim dataBarcode As DataTable = New DataTable
        Try
            If _Search_Barcode_Table.ToUpper = "UnitOfItem".ToUpper Then
                ' Unit rows without a usable barcode, whether 0 or empty, are left out, so the
                ' list holds only barcodes that can be scanned.
                SQL = " SELECT BarCode,ItemCode from UnitOfItem where BarCode <> 0 and BarCode <> ''"
            Else
                SQL = " SELECT ItemBarCode as BarCode,ItemCode from Barcode "
            End If

            SQL = SQL & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Barcode")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Barcode_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Fills table Product with one row per item that has a matching class and category. ShortName
    ''' is the item's own UnitName, and UnitName and UnitPrice come from its UnitOfItem row with
    ''' UnitStatus 2; both are NULL when the item has no such unit.
    ''' </summary>
    Friend Function Select_Product_ListView(ByRef dsData As DataSet) As DataSet
        Try

            SQL = " SELECT Item.ItemCode,Item.ItemDesc, Item.UnitName as ShortName"

            SQL = SQL & " ,(select unitName from UnitOfItem UI2 INNER JOIN Unit U2 ON UI2.UnitCode = U2.UnitCode Where ItemCode = Item.ItemCode and UnitStatus=2) as UnitName"
            SQL = SQL & " ,(select UnitPrice from UnitOfItem Where ItemCode = Item.ItemCode and UnitStatus=2) as UnitPrice"

            SQL = SQL & " ,Class.ClassName,Category.CategoryName"
            SQL = SQL & " ,Item.ClassCode,Item.CategoryCode"
            SQL = SQL & " ,Item.PackSize,Item.Cost,Item.Price,Item.Factor10,Item.IsCase,Item.NoDisc,Item.IsCancel"
            SQL = SQL & " ,Item.Factor9" 'Value in field Factor9 is Sell point  
            SQL = SQL & " ,SuperSKU "
            ' The Approved value is exposed as ApprovedStatus, so consumers of this table read
            ' that column name rather than Approved.
            SQL = SQL & " ,Approved AS ApprovedStatus"

            SQL = SQL & " FROM Item"
            SQL = SQL & " INNER JOIN Category ON Item.CategoryCode = Category.CategoryCode"
            SQL = SQL & " AND Item.ClassCode = Category.ClassCode"
            SQL = SQL & " INNER JOIN Class ON Item.ClassCode = Class.ClassCode"
            SQL = SQL & " ORDER BY Item.ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Runs the same statement as Select_Product_ListView and fills the same Product table.
    ''' </summary>
    Friend Function Select_Product_ListView_Not_Match(ByRef dsData As DataSet) As DataSet
        Try

            SQL = " SELECT Item.ItemCode,Item.ItemDesc, Item.UnitName as ShortName"

            SQL = SQL & " ,(select unitName from UnitOfItem UI2 INNER JOIN Unit U2 ON UI2.UnitCode = U2.UnitCode Where ItemCode = Item.ItemCode and UnitStatus=2) as UnitName"
            SQL = SQL & " ,(select UnitPrice from UnitOfItem Where ItemCode = Item.ItemCode and UnitStatus=2) as UnitPrice"

            SQL = SQL & " ,Class.ClassName,Category.CategoryName"
            SQL = SQL & " ,Item.ClassCode,Item.CategoryCode"
            SQL = SQL & " ,Item.PackSize,Item.Cost,Item.Price,Item.Factor10,Item.IsCase,Item.NoDisc,Item.IsCancel"
            SQL = SQL & " ,Item.Factor9" 'Value in field Factor9 is Sell point  
            SQL = SQL & " ,SuperSKU "
            SQL = SQL & " ,Approved AS ApprovedStatus"

            SQL = SQL & " FROM Item"
            SQL = SQL & " INNER JOIN Category ON Item.CategoryCode = Category.CategoryCode"
            SQL = SQL & " AND Item.ClassCode = Category.ClassCode"
            SQL = SQL & " INNER JOIN Class ON Item.ClassCode = Class.ClassCode"
            SQL = SQL & " ORDER BY Item.ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Single-item form of the list view query, returning at most one row for the given code.
    ''' </summary>
    Friend Function Select_Product_ListView(ByRef dsData As DataSet, ByVal iItemCode As String) As DataSet
        Try

            SQL = " SELECT Item.ItemCode,Item.ItemDesc, Item.UnitName as ShortName"

            SQL = SQL & " ,(select unitName from UnitOfItem UI2 INNER JOIN Unit U2 ON UI2.UnitCode = U2.UnitCode Where ItemCode = Item.ItemCode and UnitStatus=2) as UnitName"
            SQL = SQL & " ,(select UnitPrice from UnitOfItem Where ItemCode = Item.ItemCode and UnitStatus=2) as UnitPrice"

            SQL = SQL & " ,Class.ClassName,Category.CategoryName"
            SQL = SQL & " ,Item.ClassCode,Item.CategoryCode"
            SQL = SQL & " ,Item.PackSize,Item.Cost,Item.Price,Item.Factor10,Item.IsCase,Item.NoDisc,Item.IsCancel"
            SQL = SQL & " ,Item.Factor9" 'Value in field Factor9 is Sell point 
            SQL = SQL & " ,SuperSKU "
            SQL = SQL & " ,Approved AS ApprovedStatus"
            SQL = SQL & " FROM Item"
            SQL = SQL & " INNER JOIN Category ON Item.CategoryCode = Category.CategoryCode"
            SQL = SQL & " AND Item.ClassCode = Category.ClassCode"
            SQL = SQL & " INNER JOIN Class ON Item.ClassCode = Class.ClassCode"
            SQL = SQL & " WHERE Item.ItemCode = " & CSQ(iItemCode)
            SQL = SQL & " ORDER BY Item.ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Marks one item approved, clears its export marks so it is exported again, and logs the
    ''' change.
    ''' </summary>
    Friend Function Approved_Product(ByVal iItemCode As String) As Boolean
        Try
            ' The Approved = 0 condition makes a repeat call harmless: a second approval changes 0
            ' rows, returns False and writes no log entry. False therefore means either already
            ' approved, unknown code or failure.
            SQL = " UPDATE Item SET Approved = 1,Exported = 0,ExportedDate = NULL WHERE ItemCode = " & CSQ(iItemCode) & " AND Approved = 0"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 1)
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Approved_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' True when the item's Approved value is above 0. An exception returns False silently, the
    ''' same as an unapproved item.
    ''' </summary>
    Friend Function Get_Approved(ByVal iItemCode As String) As Boolean
        Try
            SQL = " SELECT Approved FROM Item WHERE ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' True when at least one Item row has the code; any exception also yields False, without a
    ''' message box.
    ''' </summary>
    Friend Function Exist_Product(ByVal iItemCode As String) As Boolean
        Try
            SQL = " SELECT COUNT(ItemCode) FROM Item WHERE ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect >= 1 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Approved, non-cancelled items of one class, optionally narrowed to a salesperson's product
    ''' group. The approval clause is appended after the optional group clause because it carries
    ''' the ORDER BY and must come last.
    ''' </summary>
    Friend Function Select_Product_Class(ByRef dsData As DataSet, ByVal iVanNo As String, ByVal iClassCode As String, ByVal iStockDamage As Boolean, Optional ByVal iSalesNo As String = "") As DataSet
        Try
            SQL = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName, Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            SQL = SQL & " FROM Item"
            SQL = SQL & " WHERE ClassCode = " & CSQ(iClassCode)
            If iSalesNo.Length > 0 Then
                SQL = SQL & " AND ItemCode "
                SQL = SQL & " IN (SELECT DISTINCT ItemCode FROM ProductGroupDetail "
                SQL = SQL & " WHERE GroupCode = (SELECT GroupCode FROM Sales WHERE SalesNo = " & CSQ(iSalesNo) & "))"
            End If
            SQL = SQL & " AND Approved = 1 AND IsCancel = 0 ORDER BY ItemCode"

            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Like Select_Product_Class, but an item must also have stock on the given van. With
    ''' iStockDamage True, only items whose DamageQty is above 0 qualify; otherwise OnhandQty must
    ''' be above 0.
    ''' </summary>
    Friend Function Select_Product_Class_for_Return(ByRef dsData As DataSet, ByVal iVanNo As String, ByVal iClassCode As String, ByVal iStockDamage As Boolean, Optional ByVal iSalesNo As String = "") As DataSet
        Try
            SQL = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName, Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            SQL = SQL & " FROM Item"
            SQL = SQL & " WHERE ClassCode = " & CSQ(iClassCode)
            If iStockDamage Then
                SQL = SQL & " AND ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan WHERE VanNo = " & CSQ(iVanNo) & " AND DamageQty > 0)"
            Else
                SQL = SQL & " AND ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan WHERE VanNo = " & CSQ(iVanNo) & " AND OnhandQty > 0)"
            End If
            If iSalesNo.Length > 0 Then
                SQL = SQL & " AND ItemCode "
                SQL = SQL & " IN (SELECT DISTINCT ItemCode FROM ProductGroupDetail "
                SQL = SQL & " WHERE GroupCode = (SELECT GroupCode FROM Sales WHERE SalesNo = " & CSQ(iSalesNo) & "))"
            End If
            SQL = SQL & " AND Approved = 1 AND IsCancel = 0 ORDER BY ItemCode"

            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Category form of Select_Product_Class with the same approval and optional group filters.
    ''' </summary>
    Friend Function Select_Product_Category(ByRef dsData As DataSet, ByVal iVanNo As String, ByVal iCategoryCode As String, ByVal iStockDamage As Boolean, Optional ByVal iSalesNo As String = "") As DataSet
        Try
            SQL = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName, Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            SQL = SQL & " FROM Item"
            SQL = SQL & " WHERE CategoryCode = " & CSQ(iCategoryCode)
            If iSalesNo.Length > 0 Then
                SQL = SQL & " AND ItemCode "
                SQL = SQL & " IN (SELECT DISTINCT ItemCode FROM ProductGroupDetail "
                SQL = SQL & " WHERE GroupCode = (SELECT GroupCode FROM Sales WHERE SalesNo = " & CSQ(iSalesNo) & "))"
            End If
            SQL = SQL & " AND Approved = 1 AND IsCancel = 0 ORDER BY ItemCode"

            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Category form of the van-stock query, with the same choice between damaged and on-hand
    ''' quantity.
    ''' </summary>
    Friend Function Select_Product_Category_for_Return(ByRef dsData As DataSet, ByVal iVanNo As String, ByVal iCategoryCode As String, ByVal iStockDamage As Boolean, Optional ByVal iSalesNo As String = "") As DataSet
        Try
            SQL = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName, Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            SQL = SQL & " FROM Item"
            SQL = SQL & " WHERE CategoryCode = " & CSQ(iCategoryCode)
            If iStockDamage Then
                SQL = SQL & " AND ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan WHERE VanNo = " & CSQ(iVanNo) & " AND DamageQty > 0)"
            Else
                SQL = SQL & " AND ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan WHERE VanNo = " & CSQ(iVanNo) & " AND OnhandQty > 0)"
            End If
            If iSalesNo.Length > 0 Then
                SQL = SQL & " AND ItemCode "
                SQL = SQL & " IN (SELECT DISTINCT ItemCode FROM ProductGroupDetail "
                SQL = SQL & " WHERE GroupCode = (SELECT GroupCode FROM Sales WHERE SalesNo = " & CSQ(iSalesNo) & "))"
            End If
            SQL = SQL & " AND Approved = 1 AND IsCancel = 0 ORDER BY ItemCode"

            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Approved items only, optionally within an inclusive code range. The range is applied only
    ''' when both bounds are non-empty. Codes compare as text, so with bounds A1 and A5 the code A10
    ''' is included.
    ''' </summary>
    Friend Function Select_Product_RPT(ByRef dsData As DataSet, Optional ByVal _fromItemCode As String = "", Optional ByVal _toItemCode As String = "") As Boolean
        Try
            SQL = " SELECT ItemCode, ItemDesc FROM Item WHERE Approved = 1"
            If _fromItemCode.Length > 0 And _toItemCode.Length > 0 Then
                SQL = SQL & " AND ItemCode >=" & CSQ(_fromItemCode)
                SQL = SQL & " AND ItemCode <=" & CSQ(_toItemCode)
            End If
            SQL = SQL & " ORDER BY ItemCode"

            Fill_DataSet(dsData, "Item")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Builds the report list from two parts joined by UNION. Approved items with Factor6 of 0 or
    ''' NULL always appear. Approved items with Factor6 = 1 appear only when they occur in a
    ''' transaction detail of the two listed types whose header date lies between the bounds. Items
    ''' with any other Factor6 value are not listed.
    ''' </summary>
    Friend Function Select_Product_RPT(ByRef dsData As DataSet, ByVal xOrderBy As String, ByVal xFromDate As String, ByVal xToDate As String) As DataSet
        Try
            ' Each row's UnitPrice is that of the unit with the smallest UnitFactor, because the
            ' subquery orders by factor ascending and keeps the first row.
            SQL = " SELECT ItemCode, ItemDesc,Weight ,(SELECT FIRST UnitPrice FROM UnitOfItem WHERE ItemCode = Item.ItemCode ORDER BY UnitFactor) AS UnitPrice FROM Item WHERE Approved = 1 AND (Factor6 = 0 OR Factor6 IS NULL)"
            SQL = SQL & " UNION SELECT ItemCode, ItemDesc,Weight ,(SELECT FIRST UnitPrice FROM UnitOfItem WHERE ItemCode = Item.ItemCode ORDER BY UnitFactor) AS UnitPrice FROM Item WHERE Approved = 1 AND Factor6 = 1 AND ItemCode IN (SELECT DISTINCT D.ItemCode FROM Transac_Detail D INNER JOIN Transac_Header H ON D.DocNo = H.DocNo AND D.TransacType = H.TransacType WHERE D.TransacType IN ('3','6') AND H.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & ")"
            SQL = SQL & " ORDER BY Weight,ItemCode"

            Fill_DataSet(dsData, "Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' The argument is inserted verbatim inside IN ( ), so the caller must pass an already
    ''' formatted list of quoted codes such as 'A1','A2'.
    ''' </summary>
    Friend Function Select_Product_ByItemCode(ByRef dsData As DataSet, ByVal StringItemCode As String) As DataSet
        Try
            SQL = " SELECT SuperSKU,ItemCode,ItemDesc FROM Item WHERE ItemCode IN (" & StringItemCode & ") ORDER BY ItemCode"
            Fill_DataSet(dsData, "Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_ByItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' These promotion selectors all fill table Item with code and description only, with no
    ''' approval or cancel filter.
    ''' </summary>
    Friend Function Select_Product_GroupPromotion(ByRef dsData As DataSet) As DataSet
        Try
            SQL = " SELECT ItemCode,ItemDesc FROM Item ORDER BY ItemCode"
            Fill_DataSet(dsData, "Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_GroupPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Product_GroupPromotion_Class(ByRef dsData As DataSet, ByVal iClassCode As String) As DataSet
        Try
            SQL = " SELECT ItemCode,ItemDesc FROM Item WHERE ClassCode = " & CSQ(iClassCode) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_GroupPromotion_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Product_GroupPromotion_Category(ByRef dsData As DataSet, ByVal iCategoryCode As String) As DataSet
        Try
            SQL = " SELECT ItemCode,ItemDesc FROM Item WHERE CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_GroupPromotion_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Product_GroupPromotion(ByRef dsData As DataSet, ByVal iClassCode As String, ByVal iCategoryCode As String) As DataSet
        Try
            SQL = " SELECT ItemCode,ItemDesc FROM Item WHERE ClassCode = " & CSQ(iClassCode) & " AND CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product_GroupPromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' The constant 0 column gives each row a UseChecked value that the caller can switch per row
    ''' before collecting the chosen codes.
    ''' </summary>
    Friend Function Select_Product_Check(ByRef dsData As DataSet) As DataSet
        Try
            SQL = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    Friend Function Select_Product_Check(ByRef dsData As DataSet, ByVal iClassCode As String, ByVal iCategoryCode As String) As DataSet
        Try
            SQL = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item"
            SQL = SQL & " WHERE ClassCode = " & CSQ(iClassCode)
            SQL = SQL & " AND CategoryCode = " & CSQ(iCategoryCode) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    Friend Function Select_Product_ByClass_Check(ByRef dsData As DataSet, ByVal iClassCode As String) As DataSet
        Try
            SQL = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item"
            SQL = SQL & " WHERE ClassCode = " & CSQ(iClassCode)
            SQL = SQL & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    Friend Function Select_Product_ByCategory_Check(ByRef dsData As DataSet, ByVal iCategoryCode As String) As DataSet
        Try
            SQL = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item"
            SQL = SQL & " WHERE CategoryCode = " & CSQ(iCategoryCode)
            SQL = SQL & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' With the flag set, only items whose SuperSKU is empty or NULL are offered, so items already
    ''' in a group cannot be picked again. True is returned unless the fill throws.
    ''' </summary>
    Friend Function Select_Product_Check(ByRef dsData As DataSet, ByVal xItemcode_Not_Set_SuperSKU As Boolean) As Boolean
        Try
            SQL = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item"
            If xItemcode_Not_Set_SuperSKU Then
                SQL = SQL & " WHERE (SuperSKU = '' OR SuperSKU IS NULL)"
            End If
            SQL = SQL & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Class and category form of the ungrouped-item picker.
    ''' </summary>
    Friend Function Select_Product_Check(ByRef dsData As DataSet, ByVal iClassCode As String, ByVal iCategoryCode As String, ByVal xItemcode_Not_Set_SuperSKU As Boolean) As Boolean
        Try
            SQL = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item"
            SQL = SQL & " WHERE ClassCode = " & CSQ(iClassCode)
            SQL = SQL & " AND CategoryCode = " & CSQ(iCategoryCode)
            If xItemcode_Not_Set_SuperSKU Then
                SQL = SQL & " AND (SuperSKU = '' OR SuperSKU IS NULL)"
            End If
            SQL = SQL & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Class-only form of the ungrouped-item picker.
    ''' </summary>
    Friend Function Select_Product_ByClass_Check(ByRef dsData As DataSet, ByVal iClassCode As String, ByVal xItemcode_Not_Set_SuperSKU As Boolean) As Boolean
        Try
            SQL = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item"
            SQL = SQL & " WHERE ClassCode = " & CSQ(iClassCode)
            If xItemcode_Not_Set_SuperSKU Then
                SQL = SQL & " AND (SuperSKU = '' OR SuperSKU IS NULL)"
            End If
            SQL = SQL & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Category-only form of the ungrouped-item picker.
    ''' </summary>
    Friend Function Select_Product_ByCategory_Check(ByRef dsData As DataSet, ByVal iCategoryCode As String, ByVal xItemcode_Not_Set_SuperSKU As Boolean) As Boolean
        Try
            SQL = " SELECT 0 AS UseChecked,SuperSKU,ItemCode,ItemDesc FROM Item"
            SQL = SQL & " WHERE CategoryCode = " & CSQ(iCategoryCode)
            If xItemcode_Not_Set_SuperSKU Then
                SQL = SQL & " AND (SuperSKU = '' OR SuperSKU IS NULL)"
            End If
            SQL = SQL & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' COUNT of DISTINCT codes under a single-code filter can only be 0 or 1, so the result is True
    ''' exactly when any transaction detail mentions the item. An exception also gives False.
    ''' </summary>
    Friend Function Exists_Transac(ByVal iItemCode As String) As Boolean
        Try
            SQL = " SELECT COUNT(DISTINCT ItemCode) FROM Transac_Detail"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect >= 1 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Largest UnitFactor defined for the item, for example 24 when its units have factors 1, 6 and
    ''' 24. Only units whose code exists in Unit are considered. The value passes through Single
    ''' before being returned as Double, and 0 is returned on failure.
    ''' </summary>
    Friend Function Get_BigUnitFactor(ByVal ItemCode As String) As Double
        Dim vUnitFactor As Single = 0
        Try
            SQL = " SELECT UOI.UnitFactor"
            SQL = SQL & " FROM UnitOfItem UOI"
            SQL = SQL & " INNER JOIN Unit ON UOI.UnitCode = Unit.UnitCode"
            SQL = SQL & " WHERE UOI.ItemCode = " & CSQ(ItemCode)
            SQL = SQL & " ORDER BY UOI.UnitFactor DESC"
            vUnitFactor = CSng(Execute_Scalar_Double())
        Catch ex As Exception
            vUnitFactor = 0
        End Try
        Return vUnitFactor
    End Function
    ''' <summary>
    ''' Returns the item's VAT status text; on failure it shows the message and returns an empty
    ''' string.
    ''' </summary>
    Friend Function Get_VatStatus(ByVal xItemCode As String) As String
        Dim rVatStatus As String = ""
        Try
            SQL = "select VatStatus from item where ItemCode =" & CSQ(xItemCode)
            rVatStatus = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_VatStatus")
        End Try
        Return rVatStatus
    End Function
    ''' <summary>
    ''' Largest unit that fits into xQty base units. For an item with factors 1, 6 and 24 and xQty
    ''' 10, the rows 6 and 1 qualify, descending order puts 6 first, and 6 is returned. Returns 0 on
    ''' failure.
    ''' </summary>
    Friend Function Get_UnitFactor(ByVal xItemCode As String, ByVal xQty As Integer) As Double
        Dim rUnitFactor As Single = 0
        Try
            SQL = " SELECT UnitFactor FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " AND UnitFactor <= " & xQty & " ORDER BY UnitFactor DESC"
            rUnitFactor = CSng(Execute_Scalar_Double())
        Catch ex As Exception
            rUnitFactor = 0
        End Try
        Return rUnitFactor
    End Function
    ''' <summary>
    ''' Unit name for a unit code, or an empty string on failure, with no message box.
    ''' </summary>
    Friend Function Get_UnitName(ByVal xUnitCode As String) As String
        Dim rUnitName As String = ""
        Try
            SQL = " SELECT UnitName FROM Unit WHERE UnitCode = " & CSQ(xUnitCode)
            rUnitName = Execute_Scalar_String()
        Catch ex As Exception
            rUnitName = ""
        End Try
        Return rUnitName
    End Function
    ''' <summary>
    ''' On-hand quantity of one item on one van; a failed query returns 0 silently.
    ''' </summary>
    Friend Function Get_StockOnhandQty(ByVal xVanNo As String, ByVal xItemCode As String) As Integer
        Dim rStockQty As Integer = 0
        Try
            SQL = " SELECT OnhandQty FROM StockOnVan WHERE VanNo = " & CSQ(xVanNo) & " AND ItemCode = " & CSQ(xItemCode)
            rStockQty = Execute_Scalar_Integer(False)
        Catch ex As Exception
            rStockQty = 0
        End Try
        Return rStockQty
    End Function
    ''' <summary>
    ''' Export selection. The left join keeps items without a barcode (ItemBarcode NULL) and repeats
    ''' an item once per barcode, so an item with two barcodes yields two rows. The modified-only
    ''' flag limits the selection to items not yet marked by Export_Product.
    ''' </summary>
    Friend Function Select_Product_Export(ByRef dsData As DataSet, ByVal xModifiedOnly As Boolean) As Boolean
        Try
            SQL = " SELECT I.ItemCode,I.ItemDesc,I.Cost,I.Price,I.ClassCode,I.CategoryCode,I.IsCancel "
            SQL = SQL & ",I.VatStatus,I.UnitName,I.TaxCode "
            SQL = SQL & ",I.Factor1,I.Factor2,I.Factor3,I.Factor4,I.Factor5,I.Factor6,I.Factor7,I.Factor8,I.Factor9,I.Factor10 "
            SQL = SQL & ",I.Mix,I.IsCase,I.NoDisc,I.Approved "
            SQL = SQL & ",B.ItemBarcode "
            SQL = SQL & "FROM Item I LEFT OUTER JOIN Barcode B ON I.ItemCode = B.ItemCode"

            If xModifiedOnly Then
                SQL = SQL & " WHERE (I.Exported = 0 OR I.Exported IS NULL)"
            End If
            SQL = SQL & " ORDER BY I.ItemCode"

            Fill_DataSet(dsData, "Product")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Recheck list for an export: the left joins keep items whose class, category or barcode is
    ''' missing, leaving those columns NULL.
    ''' </summary>
    Friend Function Select_Product_Export_Recheck(ByRef dsData As DataSet, ByVal xModifiedOnly As Boolean) As Boolean
        Try
            SQL = " SELECT I.ItemCode,I.ItemDesc,I.Cost,I.Price"
            SQL = SQL & ",I.ClassCode,I.CategoryCode,I.IsCancel"
            SQL = SQL & " ,Class.ClassName,C.CategoryName"
            SQL = SQL & " ,B.ItemBarcode"
            SQL = SQL & " FROM Item I LEFT OUTER JOIN Class ON I.ClassCode = Class.ClassCode"
            SQL = SQL & " LEFT OUTER JOIN Category C ON I.CategoryCode = C.CategoryCode"
            SQL = SQL & " LEFT OUTER JOIN Barcode B ON I.ItemCode = B.ItemCode"

            SQL = SQL & " ORDER BY I.ItemCode"
            Fill_DataSet(dsData, "Product")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Code and description of the items that appear in one fixed price list number, with one row
    ''' per barcode because of the barcode join.
    ''' </summary>
    Friend Function Select_Product_PriceList_Export_Recheck(ByRef dsData As DataSet, ByVal xModifiedOnly As Boolean) As Boolean
        Try
            SQL = " SELECT I.ItemCode,I.ItemDesc"
            SQL = SQL & " FROM Item I LEFT OUTER JOIN Class ON I.ClassCode = Class.ClassCode"
            SQL = SQL & " LEFT OUTER JOIN Category C ON I.CategoryCode = C.CategoryCode"
            SQL = SQL & " LEFT OUTER JOIN Barcode B ON I.ItemCode = B.ItemCode"
            SQL = SQL & " WHERE I.ItemCode IN (SELECT DISTINCT ItemCode FROM GroupPriceList WHERE PriceListNo = '1')"
            SQL = SQL & " ORDER BY I.ItemCode"
            Fill_DataSet(dsData, "Product")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' The ascending order puts the smallest unit first, so this returns the base unit code. It
    ''' returns an empty string on failure.
    ''' </summary>
    Friend Function Get_Smallest_UnitCode(ByVal xItemCode As String) As String
        Try
            SQL = " SELECT UnitCode FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " ORDER BY UnitFactor ASC"
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Price of the smallest unit, found by the same ascending order; 0 on failure.
    ''' </summary>
    Friend Function Get_Smallest_UnitPrice(ByVal xItemCode As String) As Double
        Try
            SQL = " SELECT UnitPrice FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " ORDER BY UnitFactor ASC"
            Return Execute_Scalar_Double()
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Default unit: among units with UnitStatus 2 or no status, the one with the largest factor.
    ''' Get_UnitOfItem_Default accepts only status 2, so the two can disagree when the status is
    ''' NULL.
    ''' </summary>
    Friend Function Get_Default_UnitCode(ByVal xItemCode As String) As String
        Try
            SQL = " SELECT UnitCode FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " AND (UnitStatus = '2' OR UnitStatus IS NULL) ORDER BY UnitFactor DESC"
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Factor of the default unit chosen by the same rule as Get_Default_UnitCode; 0 on failure.
    ''' </summary>
    Friend Function Get_Default_UnitFactor(ByVal xItemCode As String) As Double
        Try
            SQL = " SELECT UnitFactor FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " AND (UnitStatus = '2' OR UnitStatus IS NULL) ORDER BY UnitFactor DESC"
            Return Execute_Scalar_Double()
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Price of the default unit chosen by the same rule; 0 on failure.
    ''' </summary>
    Friend Function Get_Default_UnitPrice(ByVal xItemCode As String) As Double
        Try
            SQL = " SELECT UnitPrice FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " AND (UnitStatus = '2' OR UnitStatus IS NULL) ORDER BY UnitFactor DESC"
            Return Execute_Scalar_Double()
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Barcode of the default unit chosen by the same rule; an empty string on failure.
    ''' </summary>
    Friend Function Get_Defualt_Barcode(ByVal xItemCode As String) As String
        Try
            SQL = " SELECT Barcode FROM UnitOfItem WHERE ItemCode = " & CSQ(xItemCode) & " AND (UnitStatus = '2' OR UnitStatus IS NULL) ORDER BY UnitFactor DESC"
            Return Execute_Scalar_String()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Price-list price of the item's smallest unit, or 0 when the list has no line for it or the
    ''' query fails.
    ''' </summary>
    Friend Function Get_PriceList_Smallest_UnitPrice(ByVal xItemCode As String, ByVal xPriceListNo As String) As Double
        Try
            SQL = " SELECT UnitPrice FROM GroupPriceList WHERE PriceListNo = " & CSQ(xPriceListNo) & " AND ItemCode = " & CSQ(xItemCode) & " ORDER BY UnitFactor ASC"
            Return Execute_Scalar_Double()
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Price-list price of the item's largest unit, by descending factor; 0 when absent or on
    ''' failure.
    ''' </summary>
    Friend Function Get_PriceList_Default_UnitPrice(ByVal xItemCode As String, ByVal xPriceListNo As String) As Double
        Try
            SQL = " SELECT UnitPrice FROM GroupPriceList WHERE PriceListNo = " & CSQ(xPriceListNo) & " AND ItemCode = " & CSQ(xItemCode) & " ORDER BY UnitFactor DESC"
            Return Execute_Scalar_Double()
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Marks an item as exported with the database time. Items already marked are skipped by the
    ''' WHERE clause, so ExportedDate keeps its first value. The method returns True whenever no
    ''' exception occurs, even when 0 rows changed.
    ''' </summary>
    Friend Function Export_Product(ByVal xItemCode As String) As Boolean
        Try
            SQL = " UPDATE Item SET Exported = 1 ,ExportedDate = GETDATE() WHERE ItemCode = " & CSQ(xItemCode) & " AND (Exported = 0 OR Exported IS NULL)"
            recordAffect = Execute_NonQuery(False)
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Export_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Fills table SuperSKU with the candidate group heads. With xSuperSKUOnly True only existing
    ''' heads are listed, otherwise ungrouped items are added. The UNION always appends the row of
    ''' one fixed item code and removes any duplicate of it.
    ''' </summary>
    Friend Function Select_Product_SuperSKU(ByRef dsData As DataSet, ByVal xSuperSKUOnly As Boolean) As Boolean
        Try
            SQL = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item"
            If xSuperSKUOnly Then
                SQL = SQL & " WHERE (SuperSKU = ItemCode)"
            Else
                SQL = SQL & " WHERE (SuperSKU = ItemCode OR SuperSKU IS NULL OR SuperSKU = '')"
            End If
            SQL = SQL & " UNION SELECT SuperSKU,ItemCode,ItemDesc FROM Item WHERE (ItemCode = '612878')"

            SQL = SQL & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "SuperSKU")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' The current item is unioned in first, so it is always offered even when it is a member of
    ''' another group and would otherwise be filtered out.
    ''' </summary>
    Friend Function Select_Product_SuperSKU_Include_Current_Item(ByRef dsData As DataSet, ByVal xItemCode As String, ByVal xSuperSKUOnly As Boolean) As Boolean
        Try
            SQL = " SELECT SuperSKU, ItemCode,ItemDesc FROM Item WHERE ItemCode = " & CSQ(xItemCode) & " UNION"
            SQL = SQL & " SELECT SuperSKU, ItemCode,ItemDesc FROM Item"
            If xSuperSKUOnly Then
                SQL = SQL & " WHERE (SuperSKU = ItemCode)"
            Else
                SQL = SQL & " WHERE (SuperSKU = ItemCode OR SuperSKU IS NULL OR SuperSKU = '')"
            End If
            SQL = SQL & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "SuperSKU")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    Friend Function Get_Product_SuperSKU(ByVal xSuperSKU As String) As Boolean
        Try
            SQL = " SELECT ItemCode,ItemDesc ,SuperSKU FROM Item WHERE ItemCode = SuperSKU AND ItemCode = " & CSQ(xSuperSKU)
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Get_Product_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' All items whose SuperSKU is the given code, including the head itself, since a head stores
    ''' its own code.
    ''' </summary>
    Friend Function Select_Product_By_SuperSKU(ByRef dsData As DataSet, ByVal xSuperSKU As String) As Boolean
        Try
            SQL = " SELECT ItemCode,ItemDesc FROM Item WHERE SuperSKU = " & CSQ(xSuperSKU) & " ORDER BY ItemCode"
            Fill_DataSet(dsData, "Product")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product_By_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Ungroups every item that points at the given head, the head included, by setting SuperSKU to
    ''' an empty string. An empty group still returns True, and the log is written only when rows
    ''' changed.
    ''' </summary>
    Friend Function Clear_Product_SuperSKU(ByVal xSuperSKU As String) As Boolean
        Try
            SQL = " UPDATE Item SET SuperSKU = '' WHERE SuperSKU = " & CSQ(xSuperSKU)
            recordAffect = Execute_NonQuery(False)
            rResult = recordAffect >= 0
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Update_Product_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Assigns one item to a group. Passing the item's own code makes it a head, which the lookups
    ''' treat as a group head. An unknown code returns True without logging.
    ''' </summary>
    Friend Function Update_Product_SuperSKU(ByVal xItemCode As String, ByVal xSuperSKU As String) As Boolean
        Try
            SQL = " UPDATE Item SET SuperSKU = " & CSQ(xSuperSKU) & " WHERE ItemCode = " & CSQ(xItemCode)
            recordAffect = Execute_NonQuery(False)
            rResult = recordAffect >= 0
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Update_Product_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Assigns every listed item to the group in one statement. The list is inserted verbatim
    ''' inside IN ( ), so it must already be a formatted list of quoted codes.
    ''' </summary>
    Friend Function Update_Product_SuperSKU_Selected(ByVal xSuperSKU As String, ByVal xSelected_ItemCode As String) As Boolean
        Try
            SQL = " UPDATE Item SET SuperSKU = " & CSQ(xSuperSKU) & " WHERE ItemCode IN (" & xSelected_ItemCode & ")"
            recordAffect = Execute_NonQuery(False)
            rResult = recordAffect >= 0
            If recordAffect > 0 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Update_Product_SuperSKU_Selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' True when at least one item points at the given code, which includes a head that points at
    ''' itself. An exception gives False silently.
    ''' </summary>
    Friend Function Exist_Product_SuperSKU(ByVal xSuperSKU As String) As Boolean
        Try
            SQL = " SELECT COUNT(ItemCode) FROM Item WHERE SuperSKU = " & CSQ(xSuperSKU)
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect >= 1 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Van stock joined to the full Item row. The van is filtered in the join condition, and a row
    ''' is kept when either quantity is above 0, so an item with only damaged stock still appears.
    ''' </summary>
    Friend Function Select_Product_by_Stock(ByRef dsData As DataSet, ByVal xVanNo As String) As Boolean
        Try
            SQL = " SELECT S.VanNo, S.ItemCode, S.OnhandQty, S.DamageQty " & _
                  ", Item.* FROM StockOnVan S INNER JOIN Item ON S.ItemCode = Item.Itemcode AND S.VanNo = " & CSQ(xVanNo) & _
                  " WHERE (S.OnhandQty > 0 Or S.DamageQty > 0) ORDER BY S.VanNo, S.ItemCode"
            Fill_DataSet(dsData, "ProductStock")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product_by_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Selects one kind of stock: normal stock uses OnhandQty and otherwise DamageQty. The test is
    ''' &lt;&gt; 0 rather than &gt; 0, so negative quantities are included here, unlike in the
    ''' overload above.
    ''' </summary>
    Friend Function Select_Product_by_Stock(ByRef dsData As DataSet, ByVal xVanNo As String, ByVal xNormal_Stock As Boolean) As Boolean
        Try
            SQL = " SELECT S.VanNo, S.ItemCode, S.OnhandQty, S.DamageQty " & _
                  ", Item.* FROM StockOnVan S INNER JOIN Item ON S.ItemCode = Item.Itemcode AND S.VanNo = " & CSQ(xVanNo)
            If xNormal_Stock Then
                SQL = SQL & " WHERE S.OnhandQty <> 0 "
            Else
                SQL = SQL & " WHERE S.DamageQty <> 0 "
            End If
            SQL = SQL & " ORDER BY S.VanNo, S.ItemCode"

            Fill_DataSet(dsData, "ProductStock")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Select_Product_by_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Fills the caller's structure with an approved, non-cancelled item. The Boolean reports only
    ''' whether the query ran: an unknown, unapproved or cancelled code still returns True with
    ''' IsRecord False, so callers must check IsRecord.
    ''' </summary>
    Friend Function Get_Product(ByRef rProduct As ProductType, ByVal iItemCode As String) As Boolean
        Try
            SQL = " SELECT ItemCode, ItemDesc, Cost, Price, PackSize, ClassCode, CategoryCode, IsCancel, VatStatus, UnitName"
            SQL = SQL & ", Weight, TaxCode, Factor1, Factor2, Factor3, Factor4, Factor5, Factor6, Factor7, Factor8, Factor9, Factor10, Mix, IsCase, NoDisc"
            SQL = SQL & " FROM Item"
            SQL = SQL & " WHERE ItemCode = " & CSQ(iItemCode) & " AND Approved = 1 AND IsCancel = 0"

            Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rProduct.IsRecord = True
                        rProduct.ItemCode = Convert.ToString(Odbc_Dr("ItemCode"))
                        rProduct.ItemDesc = Convert.ToString(Odbc_Dr("ItemDesc"))
                        rProduct.Cost = Convert.ToDouble(Odbc_Dr("Cost"))
                        rProduct.Price = Convert.ToDouble(Odbc_Dr("Price"))
                        rProduct.PackSize = CShort(Convert.ToInt32(Odbc_Dr("PackSize")))
                        rProduct.ClassCode = Convert.ToString(Odbc_Dr("ClassCode"))
                        rProduct.CategoryCode = Convert.ToString(Odbc_Dr("CategoryCode"))
                        rProduct.IsCancel = CChar(Convert.ToString(Odbc_Dr("IsCancel")))
                        rProduct.VatStatus = CChar(Convert.ToString(Odbc_Dr("VatStatus")))

                        rProduct.UnitName = Convert.ToString(Odbc_Dr("UnitName"))
                        rProduct.Weight = Convert.ToDouble(Odbc_Dr("Weight"))
                        rProduct.TaxCode = Convert.ToString(Odbc_Dr("TaxCode"))

                        rProduct.Factor1 = CSng(Convert.ToDouble(Odbc_Dr("Factor1")))
                        rProduct.Factor2 = CSng(Convert.ToDouble(Odbc_Dr("Factor2")))
                        rProduct.Factor3 = CSng(Convert.ToDouble(Odbc_Dr("Factor3")))
                        rProduct.Factor4 = CSng(Convert.ToDouble(Odbc_Dr("Factor4")))
                        rProduct.Factor5 = CSng(Convert.ToDouble(Odbc_Dr("Factor5")))
                        rProduct.Factor6 = CSng(Convert.ToDouble(Odbc_Dr("Factor6")))
                        rProduct.Factor7 = CSng(Convert.ToDouble(Odbc_Dr("Factor7")))
                        rProduct.Factor8 = CSng(Convert.ToDouble(Odbc_Dr("Factor8")))
                        rProduct.Factor9 = CSng(Convert.ToDouble(Odbc_Dr("Factor9")))
                        rProduct.Factor10 = CSng(Convert.ToDouble(Odbc_Dr("Factor10")))
                        rProduct.Mix = Convert.ToInt16(Odbc_Dr("Mix"))

                        rProduct.IsCase = Convert.ToInt16(Odbc_Dr("IsCase"))
                        rProduct.NoDisc = Convert.ToInt16(Odbc_Dr("NoDisc"))
                    Else
                        rProduct.IsRecord = False
                        rProduct.ItemCode = iItemCode
                        rProduct.IsCancel = "0"c
                    End If
                    Odbc_Dr.Close()
            End Select
            ' Reached after any connection type, so True is returned even when no ODBC read took
            ' place.
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show("Could not read product data!" & vbCrLf & ex.Message, "GetProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Units of the item whose factor is at most the given value, largest first. For factors 1, 12
    ''' and 24 and a limit of 12, the rows come back as 12 then 1. Units without a Unit row are
    ''' dropped by the inner join.
    ''' </summary>
    Friend Function Select_UnitOfItemByUnitFactor(ByRef dsUnitOfItem As DataSet, ByVal iItemCode As String, ByVal iUnitFactor As Double) As Boolean
        Try
            SQL = "SELECT ui.ItemCode, ui.UnitCode, ui.UnitFactor, ui.UnitPrice, ui.UnitCost, u.UnitName"
            SQL = SQL & " FROM UnitOfITem ui INNER JOIN Unit u ON ui.UnitCode = u.UnitCode"
            SQL = SQL & " WHERE ui.ItemCode = " & CSQ(iItemCode)
            SQL = SQL & " AND ui.UnitFactor <= " & iUnitFactor
            SQL = SQL & " ORDER BY ui.UnitFactor DESC"

            Fill_DataSet(dsUnitOfItem, "UnitOfItem")
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show("Could not read UnitOfItem data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Reads the largest unit whose UnitStatus is exactly 2, with the unit name joined in. When
    ''' none exists, IsRecord is False and ItemCode still echoes the request. The Boolean reports
    ''' only that the query ran.
    ''' </summary>
    Friend Function Get_UnitOfItem_Default(ByRef rUnitOfItem As UnitOfItem.UnitOfItemType, ByVal xItemCode As String) As Boolean
        Try
            SQL = " SELECT UI.*, Unit.UnitName FROM UnitOfItem UI INNER JOIN Unit ON UI.UnitCode = Unit.UnitCode WHERE UI.ItemCode = " & CSQ(xItemCode) & " AND UI.UnitStatus = 2 ORDER BY UI.UnitFactor DESC LIMIT 1"
            Execute_Reader()
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rUnitOfItem.IsRecord = True
                        rUnitOfItem.ItemCode = xItemCode
                        rUnitOfItem.UnitCode = CV.String(Odbc_Dr("UnitCode"))
                        rUnitOfItem.UnitName = CV.String(Odbc_Dr("UnitName"))
                        rUnitOfItem.UnitFactor = CSng(CV.Double(Odbc_Dr("UnitFactor")))
                        rUnitOfItem.UnitPrice = CV.Double(Odbc_Dr("UnitPrice"))
                        rUnitOfItem.UnitCost = CV.Double(Odbc_Dr("UnitCost"))
                    Else
                        rUnitOfItem.IsRecord = False
                        rUnitOfItem.ItemCode = xItemCode
                    End If
                    Odbc_Dr.Close()
            End Select
            rResult = True
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message, "Get_UnitOfItem_byFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
#End Region

#Region " Mix Product "
    ''' <summary>
    ''' One component line of a mix product (bundle): Qty is in the item's base unit, UnitCode and
    ''' UnitFactor are the unit it was entered in.
    ''' </summary>
    Public Structure MixItem
        Public IsRecord As Boolean
        ''' <summary>
        ''' The same code is shared by every component line of one mix. SeqNo is not held in this
        ''' structure because Save_MixProduct assigns it in the database.
        ''' </summary>
        Public MixCode As String
        Public ItemCode As String
        Public Qty As Integer
        Public UnitCode As String
        Public UnitFactor As Double
    End Structure

    ''' <summary>
    ''' Fills table MixItem with the components of one mix product; QtyCS is the quantity in the
    ''' unit the line was entered in.
    ''' </summary>
    Friend Function Select_MixProduct(ByRef dsData As DataSet, ByVal iMixCode As String) As DataSet
        Try
            sSqlCmdText = " SELECT M.ItemCode, I.ItemDesc, M.Qty, M.UnitCode, U.UnitName, M.UnitFactor"
            ' Converts the stored base quantity back to the entered unit. For example, Qty 24 with
            ' UnitFactor 12 gives QtyCS 2, while a factor of 0 returns Qty unchanged to avoid
            ' dividing by zero.
            sSqlCmdText &= ", CASE WHEN M.UnitFactor > 0 THEN M.Qty / M.UnitFactor ELSE M.Qty END AS QtyCS"
            ' The left joins keep a component line even when its item or unit row is gone, with
            ' ItemDesc or UnitName NULL.
            sSqlCmdText &= " FROM MixItem M LEFT JOIN Item I ON M.ItemCode = I.ItemCode"
            sSqlCmdText &= " LEFT JOIN Unit U ON M.UnitCode = U.UnitCode"
            sSqlCmdText &= " WHERE M.MixCode = ? ORDER BY M.SeqNo"
            ' The command object is shared with every other query, so stale parameters are removed
            ' before binding the one placeholder.
            ODBC_Command.Parameters.Clear()
            ODBC_Command.Parameters.AddWithValue("?", iMixCode)
            Fill_DataSet(dsData, "MixItem")
        Catch ex As Exception
            MessageBox.Show("Could not read mix product data!" & vbCrLf & ex.Message, "Select_MixProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Clearing again in Finally keeps this parameter from being sent with the next call
            ' that reuses the command, including on the error path.
            ODBC_Command.Parameters.Clear()
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Deletes every component of the mix. True also when it had none, so a first save goes on.
    ''' </summary>
    Friend Function Delete_MixProduct(ByVal iMixCode As String) As Boolean
        Try
            sSqlCmdText = "DELETE FROM MixItem WHERE MixCode = ?"
            ODBC_Command.Parameters.Clear()
            ODBC_Command.Parameters.AddWithValue("?", iMixCode)
            ' Any count from 0 upward is success, which is what lets a first save go ahead when
            ' the mix had no lines.
            rResult = Execute_NonQuery() >= 0
        Catch ex As Exception
            rResult = False
            MessageBox.Show("Could not delete mix product data!" & vbCrLf & ex.Message, "Delete_MixProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Appends one component line to a mix, numbering it one past the current highest SeqNo of that
    ''' mix. It returns True only when a row was inserted. Saving a whole mix is therefore
    ''' Delete_MixProduct followed by one call per line, in display order.
    ''' </summary>
    Friend Function Save_MixProduct(ByVal rMixItem As MixItem) As Boolean
        Try
            sSqlCmdText = "INSERT INTO MixItem (MixCode, SeqNo, ItemCode, Qty, UnitCode, UnitFactor)"
            ' The SELECT returns exactly one row even when the mix is empty, because MAX over no
            ' rows is NULL and COALESCE turns it into 0. The first line therefore gets SeqNo 1,
            ' and a mix whose highest SeqNo is 3 gets 4 next.
            sSqlCmdText &= " SELECT ?, COALESCE(MAX(SeqNo), 0) + 1, ?, ?, ?, ? FROM MixItem WHERE MixCode = ?"
            ODBC_Command.Parameters.Clear()
            With rMixItem
                ' ODBC binds placeholders by position, so the order here must follow the
                ' statement: MixCode, ItemCode, Qty, UnitCode and UnitFactor for the select list,
                ' then MixCode again for the WHERE clause.
                ODBC_Command.Parameters.AddWithValue("?", .MixCode)
                ODBC_Command.Parameters.AddWithValue("?", .ItemCode)
                ODBC_Command.Parameters.AddWithValue("?", .Qty)
                ODBC_Command.Parameters.AddWithValue("?", .UnitCode)
                ODBC_Command.Parameters.AddWithValue("?", .UnitFactor)
                ODBC_Command.Parameters.AddWithValue("?", .MixCode)
            End With
            ' Anything other than exactly one inserted row, including 0, is reported as False, so
            ' the caller can stop saving the remaining lines.
            rResult = Execute_NonQuery() > 0
        Catch ex As Exception
            rResult = False
            MessageBox.Show("Could not save mix product data!" & vbCrLf & ex.Message, "Save_MixProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return rResult
    End Function
#End Region

End Class
