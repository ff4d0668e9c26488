''' <summary>
''' Reads and maintains product class rows (ClassCode, ClassName) in the Class table, and builds
''' class lists for pickers, lookups, reports and van-stock screens. Each method builds a statement
''' in the sql property, which stores it in the inherited sSqlCmdText. It then calls an inherited
''' Database helper that takes no SQL argument, so instance state carries the statement to it.
''' Interactive methods report failures in a message box and write to Save_Log when rows change. The
''' _Import variants return True or False and keep the failure text in ERR instead of showing it.
''' </summary>
Public Class ProductClass
    Inherits Database
    ''' <summary>
    ''' Holds the command text for the inherited helpers, so each method must assign it fully before
    ''' calling one. The text is instance state: one ProductClass should run one statement at a
    ''' time.
    ''' </summary>
    Private Property sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared result of the Boolean methods. Each of them assigns it on every path before returning
    ''' it.
    ''' </summary>
    Private bResult As Boolean

    ''' <summary>
    ''' Record passed to the add and edit methods. Their statements use only ClassCode and
    ''' ClassName, so CompanyID never reaches the database here.
    ''' </summary>
    Public Structure ClassType
        Public ClassCode As String
        Public ClassName As String
        Friend CompanyID As String
    End Structure

    Private _ERR As String
    ''' <summary>
    ''' Message of the last failed _Import call. Success never clears it, so read it only after a
    ''' call returns False.
    ''' </summary>
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property


    ''' <summary>
    ''' Returns the number of Class rows with this code, so 0 means the code is free. If the query
    ''' throws, the message is shown and the function ends without a Return, so the caller gets 0.
    ''' </summary>
    Public Function IsExist(ByVal [id] As String) As Short
        Try

            sql = "select count(*) from Class where ClassCode =" & CSQ(id)
            Return Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function
    Public Function AddClass(ByVal [record] As ClassType) As Short
        Try
            sql = "INSERT INTO Class(ClassCode, ClassName)"
            sql &= " VALUES("
            sql &= CSQ([record].ClassCode)
            sql &= ", " & CSQ([record].ClassName)
            sql &= ")"

            ' Reset first so that a failed insert returns 0 rather than a count left by an earlier
            ' call.
            recordAffect = 0
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' The single 1 in the second flag position marks this log entry as an insert;
                ' EditClass and DeleteClass set the third and fourth positions instead.
                Save_Log(LANRERO.CurrentTask, "", sql, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to product class!" & vbCrLf _
             & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function
    ''' <summary>
    ''' Import form of AddClass: shows no dialog and writes no log entry. It returns True only when
    ''' at least one row was inserted; any exception is stored in ERR and gives False.
    ''' </summary>
    Public Function AddClass_Import(ByVal [record] As ClassType) As Boolean
        Try
            sql = "INSERT INTO Class(ClassCode, ClassName)"
            sql &= " VALUES("
            sql &= CSQ([record].ClassCode)
            sql &= ", " & CSQ([record].ClassName)
            sql &= ")"

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            bResult = False
        End Try

        Return bResult
    End Function
    ''' <summary>
    ''' Updates only ClassName. The code in the WHERE clause picks the row, so a class code cannot
    ''' be renamed through this method. It returns the affected row count; 0 means no row had that
    ''' code.
    ''' </summary>
    Public Function EditClass(ByVal [record] As ClassType) As Short
        Try
            sql = "UPDATE Class SET"
            sql &= " ClassName = " & CSQ([record].ClassName)
            sql &= " WHERE ClassCode = " & CSQ([record].ClassCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", sql, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to product class!" & vbCrLf _
             & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function
    ''' <summary>
    ''' Import counterpart of EditClass. An update that matches no ClassCode affects 0 rows and
    ''' returns False, the same as a failure, but leaves ERR unchanged.
    ''' </summary>
    Public Function EditClass_Import(ByVal [record] As ClassType) As Boolean
        Try
            sql = "UPDATE Class SET"
            sql &= " ClassName = " & CSQ([record].ClassName)
            sql &= " WHERE ClassCode = " & CSQ([record].ClassCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                bResult = True
            Else
                bResult = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            bResult = False
        End Try

        Return bResult
    End Function
    ''' <summary>
    ''' Unlike the other _Import methods, the row count is not checked. Deleting a code that does
    ''' not exist still returns True; only an exception gives False.
    ''' </summary>
    Public Function DeleteClass_Import(ByVal iClassCode As String) As Boolean
        Try
            sql = "DELETE FROM Class"
            sql &= " WHERE ClassCode = " & CSQ(iClassCode)

            recordAffect = Execute_NonQuery(False)

            bResult = True
        Catch ex As Exception
            _ERR = ex.Message
            bResult = False
        End Try

        Return bResult
    End Function
    ''' <summary>
    ''' Counts Category rows that point to this class, so a non-zero result means the class is still
    ''' referenced there. On an exception the message is shown and 0 is returned.
    ''' </summary>
    Public Function IsClass_Exist_In_Cate(ByVal classID As String) As Short
        Dim result As Integer
        Try

            sql = "select count(*) from Category where ClassCode =" & CSQ(classID)
            result = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Same check against Item rows. On an exception the dialog is shown and the result stays 0.
    ''' </summary>
    Public Function IsClass_Exist_In_Item(ByVal classID As String) As Short
        Dim result As Integer
        Try

            sql = "select count(*) from Item where ClassCode =" & CSQ(classID)
            result = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Deletes the row and logs it only when a row was removed. The reference checks above are not
    ''' run here, so callers needing them must call them first.
    ''' </summary>
    Public Function DeleteClass(ByVal iClassCode As String) As Short
        Try
            sql = "DELETE FROM Class"
            sql &= " WHERE ClassCode = " & CSQ(iClassCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", sql, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from product class!" & vbCrLf _
               & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function
    ''' <summary>
    ''' Returns the name for one code. It starts as "" so that a failed query returns an empty
    ''' string rather than Nothing.
    ''' </summary>
    Public Function GetClassName(ByVal iClassCode As String) As String
        Dim className As String = ""
        Try
            sql = "SELECT ClassName FROM Class" & _
                " WHERE ClassCode = " & CSQ(iClassCode)

            className = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read class data!" & vbCrLf _
             & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return className
    End Function
    ''' <summary>
    ''' Returns a new DataSet with table "Class", all rows sorted by code. It returns Nothing on
    ''' failure, so callers must check before using the result.
    ''' </summary>
    Public Function GetClassAll() As DataSet
        Try
            sql = "SELECT ClassCode, ClassName FROM Class ORDER By ClassCode"
            Dim ds As New DataSet
            Fill_DataSet(ds, "Class")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read class data!" & vbCrLf _
             & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same as GetClassAll but sorted by ClassName for display lists.
    ''' </summary>
    Public Function GetClassAll_OrderBy_Description() As DataSet
        Try
            sql = "SELECT ClassCode, ClassName FROM Class ORDER By ClassName"
            Dim ds As New DataSet
            Fill_DataSet(ds, "Class")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read class data!" & vbCrLf _
             & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Uses the same "Class" table as GetClassAll but filters by code, so the table holds zero or
    ''' one row.
    ''' </summary>
    Public Function GetClass(ByVal iClassCode As String) As DataSet
        Try
            sql = "SELECT ClassCode, ClassName FROM Class" & _
                " WHERE ClassCode = " & CSQ(iClassCode)

            Dim ds As New DataSet
            Fill_DataSet(ds, "Class")

            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read class data!" & vbCrLf _
             & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Fills the caller's DataSet and returns that same object. The nested IN keeps classes with at
    ''' least one item whose StockOnVan row for this van has OnhandQty &gt; 0. For example, a class
    ''' whose items on van "V1" all have OnhandQty 0 is left out. On failure the DataSet is returned
    ''' as it was after the attempt.
    ''' </summary>
    Friend Function Select_Class(ByRef dsData As DataSet, ByVal iVanNo As String) As DataSet
        Try

            sql = " SELECT ClassCode,ClassName" & _
                " FROM Class" & _
                " WHERE ClassCode IN (SELECT DISTINCT ClassCode FROM Item" & _
                " WHERE ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan" & _
                " WHERE VanNo = " & CSQ(iVanNo) & _
                 " AND OnhandQty > 0))" & _
                " ORDER By ClassCode"
            Fill_DataSet(dsData, "Class")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function
    ''' <summary>
    ''' Same filter as Select_Class(dsData, iVanNo), ordered by ClassName instead of ClassCode.
    ''' </summary>
    Friend Function Select_Class_OrderBy_Description(ByRef dsData As DataSet, ByVal iVanNo As String) As DataSet
        Try

            sql = " SELECT ClassCode,ClassName" & _
                " FROM Class" & _
                " WHERE ClassCode IN (SELECT DISTINCT ClassCode FROM Item" & _
                " WHERE ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan" & _
                " WHERE VanNo = " & CSQ(iVanNo) & _
                 " AND OnhandQty > 0))" & _
                " ORDER By ClassName"
            Fill_DataSet(dsData, "Class")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function
    ''' <summary>
    ''' Chooses which van quantity must be positive: DamageQty when iStockDamage is True, otherwise
    ''' OnhandQty.
    ''' </summary>
    Friend Function Select_Class(ByRef dsData As DataSet, ByVal iVanNo As String, ByVal iStockDamage As Boolean) As DataSet
        Try

            sql = " SELECT ClassCode,ClassName" & _
                " FROM Class" & _
                " WHERE ClassCode IN (SELECT DISTINCT ClassCode FROM Item" & _
                " WHERE ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan" & _
                " WHERE VanNo = " & CSQ(iVanNo)

            If iStockDamage = True Then
                sql &= " AND DamageQty > 0"
            Else
                sql &= " AND OnhandQty > 0"
            End If

            ' The two closing parentheses end the StockOnVan subquery and then the Item subquery
            ' opened in the base text.
            sql &= " ))"

            sql &= " ORDER By ClassCode"
            Fill_DataSet(dsData, "Class")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function
    ''' <summary>
    ''' Ordered-by-name twin of the overload above; the quantity choice and parentheses work the
    ''' same way.
    ''' </summary>
    Friend Function Select_Class_OrderBy_Description(ByRef dsData As DataSet, ByVal iVanNo As String, ByVal iStockDamage As Boolean) As DataSet
        Try

            sql = " SELECT ClassCode,ClassName" & _
                " FROM Class" & _
                " WHERE ClassCode IN (SELECT DISTINCT ClassCode FROM Item" & _
                " WHERE ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan" & _
                " WHERE VanNo = " & CSQ(iVanNo)

            If iStockDamage = True Then
                sql &= " AND DamageQty > 0"
            Else
                sql &= " AND OnhandQty > 0"
            End If

            sql &= " ))"

            sql &= " ORDER By ClassName"
            Fill_DataSet(dsData, "Class")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Builds picker rows: a "Select Class" placeholder with Seq 0, an optional "Select All" row
    ''' with Seq 1, then real classes with Seq 2. Sorting by Seq first keeps the placeholders on top
    ''' whatever their codes compare to. With HaveAllSelect False the list is placeholder, then
    ''' classes in code order.
    ''' </summary>
    Friend Function Select_Class_Combo(ByRef dsData As DataSet, ByVal HaveAllSelect As Boolean) As DataSet
        Try
            sql = " SELECT ' #0Select' AS ClassCode,'== Select Class==' AS ClassName, 0 AS Seq"
            sql &= " UNION "

            If HaveAllSelect = True Then
                sql &= " SELECT ' #1ALL' AS ClassCode,'== Select All ==' AS ClassName, 1 AS Seq"
                sql &= " UNION "
            End If

            sql &= " SELECT ClassCode,ClassName, 2 AS Seq FROM Class"

            sql &= " ORDER By Seq,ClassCode"
            Fill_DataSet(dsData, "Class")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function
    ''' <summary>
    ''' Has no Seq column, so where the placeholder lands depends only on how ' #0Select' sorts
    ''' against real codes under the database's ordering.
    ''' </summary>
    Friend Function Select_Class_Combo(ByRef dsData As DataSet) As DataSet
        Try

            sql = " SELECT ' #0Select' AS ClassCode,'== Select Class==' AS ClassName" & _
                  " UNION SELECT ClassCode,ClassName FROM Class ORDER By ClassCode"
            Fill_DataSet(dsData, "Class")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function
    ''' <summary>
    ''' Returns a standalone DataTable named "Class" instead of a DataSet. It returns Nothing on
    ''' failure.
    ''' </summary>
    Public Function Select_ClassLookup() As DataTable
        Try

            sql = "SELECT ClassCode, ClassName"
            sql &= " FROM Class"
            sql &= " ORDER BY ClassCode"

            Dim dtData As New DataTable("Class")
            Fill_DataTable(dtData, "Class")
            Return dtData
        Catch ex As Exception
            MessageBox.Show("Could not read Class data!" & vbCrLf _
             & ex.Message, "Select_ClassLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills the caller's DataSet with every class for reporting and returns True on success, False
    ''' after showing any error.
    ''' </summary>
    Friend Function Select_Class_RPT(ByRef dsData As DataSet) As Boolean
        Try

            sql = " SELECT ClassCode,ClassName FROM Class ORDER By ClassCode"
            Fill_DataSet(dsData, "Class")
            bResult = True
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Select_Class_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return bResult
    End Function

    ''' <summary>
    ''' Narrows the van filter to items that belong, through ProductGroupDetail, to a ProductGroup
    ''' listed in the Sales row for xSalesNo. A class qualifies only when one of its items is both
    ''' in the salesman's groups and stocked on the van.
    ''' </summary>
    Friend Function Select_Class_By_SalesmanProduct(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xVanNo As String, ByVal xStockDamage As Boolean) As Boolean
        Try

            sql = " SELECT ClassCode,ClassName" & _
                  " FROM Class" & _
                  " WHERE ClassCode IN (SELECT DISTINCT ClassCode FROM Item" & _
                  " INNER JOIN ProductGroupDetail PD ON Item.ItemCode = PD.ItemCode" & _
                  " INNER JOIN ProductGroup PH ON PD.GroupCode = PH.GroupCode AND PH.GroupCode IN (SELECT GroupCode FROM Sales WHERE SalesNo = " & CSQ(xSalesNo) & ")" & _
                  " WHERE Item.ItemCode IN ( SELECT DISTINCT ItemCode FROM StockOnVan WHERE VanNo = " & CSQ(xVanNo)

            If xStockDamage = True Then
                sql &= " AND DamageQty > 0"
            Else
                sql &= " AND OnhandQty > 0"
            End If

            ' The first parenthesis closes the StockOnVan subquery and the second closes the Item
            ' subquery.
            sql &= "))" & _
                  " ORDER By ClassCode"
            Fill_DataSet(dsData, "Class")
            bResult = True
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Select_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return bResult
    End Function
    ''' <summary>
    ''' Applies the van-stock filter only when xMode is exactly "GoodsReturn" (case-sensitive). Any
    ''' other mode lists every class that has an item in the salesman's groups, stock or not. A
    ''' Nothing xMode throws inside the Try, so the call shows an error and returns False.
    ''' </summary>
    Friend Function Select_Class_By_SalesmanProduct_OrderBy_Description(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xVanNo As String, ByVal xMode As String, ByVal xStockDamage As Boolean) As Boolean
        Try

            sql = " SELECT ClassCode,ClassName" & _
                  " FROM Class" & _
                  " WHERE ClassCode IN (SELECT DISTINCT ClassCode FROM Item" & _
                  " INNER JOIN ProductGroupDetail PD ON Item.ItemCode = PD.ItemCode" & _
                  " INNER JOIN ProductGroup PH ON PD.GroupCode = PH.GroupCode AND PH.GroupCode IN (SELECT GroupCode FROM Sales WHERE SalesNo = " & CSQ(xSalesNo) & ")"
            If xMode.Equals("GoodsReturn") Then
                sql &= " WHERE Item.ItemCode IN ( SELECT DISTINCT ItemCode FROM StockOnVan WHERE VanNo = " & CSQ(xVanNo)

                If xStockDamage = True Then
                    sql &= " AND DamageQty > 0"
                Else
                    sql &= " AND OnhandQty > 0"
                End If

                ' Closes only the StockOnVan subquery opened inside this branch. This keeps the
                ' count balanced whether or not the branch ran.
                sql &= ")"
            End If

            ' Closes the Item subquery opened in the base text in both modes.
            sql &= ")" & _
                  " ORDER By ClassName"
            Fill_DataSet(dsData, "Class")
            bResult = True
        Catch ex As Exception
            bResult = False
            MessageBox.Show(ex.Message, "Select_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return bResult
    End Function

End Class
