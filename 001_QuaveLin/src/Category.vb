Imports System.Windows.Forms

''' <summary>
''' Each method follows one pattern: put a statement into sqlStr, run it with an Execute or Fill
''' helper, then either show any error in a message box or, for the _Import methods, store it in ERR
''' and return a Boolean.
''' </summary>
Public Class Category
    Inherits Database
    ''' <summary>
    ''' Every query method writes its statement here and then calls an Execute or Fill helper that
    ''' takes no SQL argument. Those helpers therefore depend on the text in sSqlCmdText, which this
    ''' property forwards to, so it must be assigned immediately before each call.
    ''' </summary>
    Private Property sqlStr() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the message of the last exception caught by an _Import method. Nothing clears it, so
    ''' after a later success it still shows the earlier failure.
    ''' </summary>
    Private _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

#Region " Public Types "

    ''' <summary>
    ''' One Category row as passed to the add and edit methods. CompanyID is carried, but none of
    ''' the statements in this class read it.
    ''' </summary>
    Public Structure CategoryType
        Dim CategoryCode As String
        Dim CategoryName As String
        Dim ClassCode As String
        Friend CompanyID As String
    End Structure

#End Region

#Region " Public Functions "

    ''' <summary>
    ''' Counts Category rows whose CategoryCode equals id, so a unique code gives 0 or 1. On an
    ''' exception the message is shown and the catch returns nothing, so the function yields the
    ''' Short default 0, the same as "not found".
    ''' </summary>
    Public Function IsExist(ByVal id As String) As Short
        Try
            sqlStr = "select count(*) from Category where CategoryCode =" & CSQ(id)
            Return Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Builds one INSERT with each value passed through CSQ, runs it and returns the affected-row
    ''' count. recordAffect is not declared here and is not reset, so if the insert throws, the
    ''' value returned is whatever recordAffect held from the previous statement.
    ''' </summary>
    Public Function AddCategory(ByVal record As CategoryType) As Short
        Try
            sqlStr = "INSERT INTO Category(CategoryCode, CategoryName, ClassCode)"
            sqlStr &= " VALUES("
            sqlStr &= CSQ(record.CategoryCode)
            sqlStr &= ", " & CSQ(record.CategoryName)
            sqlStr &= ", " & CSQ(record.ClassCode)
            sqlStr &= ")"
            recordAffect = Execute_NonQuery(False)
            ' The log call sets the second of its five trailing numeric flags for an insert. The
            ' edit methods set the third and DeleteCategory the fourth, so this position is what
            ' distinguishes the kind of change in the log.
            If recordAffect > 0 Then
                ' Save to log file
                Save_Log(CurrentTask, "", sqlStr, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to product category!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Same INSERT as AddCategory, but silent: it returns True only when a row was written, writes
    ''' no log entry, shows no message and leaves an exception's text in ERR for the caller.
    ''' </summary>
    Public Function AddCategory_Import(ByVal record As CategoryType) As Boolean
        Try
            sqlStr = "INSERT INTO Category(CategoryCode, CategoryName, ClassCode)"
            sqlStr &= " VALUES("
            sqlStr &= CSQ(record.CategoryCode)
            sqlStr &= ", " & CSQ(record.CategoryName)
            sqlStr &= ", " & CSQ(record.ClassCode)
            sqlStr &= ")"
            recordAffect = Execute_NonQuery(False)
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
    ''' Rewrites the name and class of the row keyed by CategoryCode, so the code itself cannot be
    ''' changed through this method. Zero affected rows, meaning an unknown code, skips logging and
    ''' returns 0. Failure handling matches AddCategory.
    ''' </summary>
    Public Function EditCategory(ByVal record As CategoryType) As Short
        Try
            sqlStr = "UPDATE Category SET"
            sqlStr &= " CategoryName = " & CSQ(record.CategoryName)
            sqlStr &= ", ClassCode = " & CSQ(record.ClassCode)
            sqlStr &= " WHERE CategoryCode = " & CSQ(record.CategoryCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Save to log file
                Save_Log(CurrentTask, "", sqlStr, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to product category!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Moves the Item rows of one category from the old class to the new one. It touches only rows
    ''' whose ClassCode still equals _OldClassCode. For example, category C1 moving from class A to
    ''' B updates items with CategoryCode C1 and ClassCode A and leaves any C1 item under another
    ''' class alone. The change is logged with the edit flag.
    ''' </summary>
    Public Function ChangeClass_In_Item(ByVal _NewClassCode As String, ByVal _OldClassCode As String, ByVal _CategoryCode As String) As Short
        Try
            sqlStr = "UPDATE Item SET"
            sqlStr &= " ClassCode = " & CSQ(_NewClassCode)
            sqlStr &= " WHERE CategoryCode = " & CSQ(_CategoryCode)
            sqlStr &= " AND ClassCode = " & CSQ(_OldClassCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Save to log file
                Save_Log(CurrentTask, "", sqlStr, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to product category!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Silent counterpart of EditCategory: it returns True only if a row matched, False with ERR
    ''' set on an exception, and writes no log.
    ''' </summary>
    Public Function EditCategory_Import(ByVal record As CategoryType) As Boolean
        Try
            sqlStr = "UPDATE Category SET"
            sqlStr &= " CategoryName = " & CSQ(record.CategoryName)
            sqlStr &= ", ClassCode = " & CSQ(record.ClassCode)
            sqlStr &= " WHERE CategoryCode = " & CSQ(record.CategoryCode)
            recordAffect = Execute_NonQuery(False)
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
    ''' Returns True whenever the DELETE runs without an exception, even if no row had that code,
    ''' because recordAffect is updated but never checked. It writes no log entry.
    ''' </summary>
    Public Function DeleteCategory_Import(ByVal iCategoryCode As String) As Boolean
        Try
            sqlStr = "DELETE FROM Category"
            sqlStr &= " WHERE CategoryCode = " & CSQ(iCategoryCode)
            recordAffect = Execute_NonQuery(False)
            Return True
        Catch ex As Exception
            _ERR = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Counts the Item rows that use the category. tempCount starts at 0, so an exception gives 0
    ''' after the message. The Integer count is narrowed to Short at the Return, which lies outside
    ''' the Try.
    ''' </summary>
    Public Function IsCategory_Exist_In_Item(ByVal iCategoryCode As String) As Short
        Dim tempCount As Integer
        Try
            sqlStr = "select count(*) from Item where CategoryCode =" & CSQ(iCategoryCode)
            tempCount = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return tempCount
    End Function

    ''' <summary>
    ''' Deletes by code and logs with the delete flag only when a row was removed. It does not
    ''' itself consult Item rows; IsCategory_Exist_In_Item is a separate call.
    ''' </summary>
    Public Function DeleteCategory(ByVal iCategoryCode As String) As Short
        Try
            sqlStr = "DELETE FROM Category"
            sqlStr &= " WHERE CategoryCode = " & CSQ(iCategoryCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Save to log file
                Save_Log(CurrentTask, "", sqlStr, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record from product category!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Reads the name through Execute_Scalar_String. On an exception the message is shown and the
    ''' initial value of tempName, "", is returned.
    ''' </summary>
    Public Function GetCategoryNameByCategory(ByVal iCategoryCode As String) As String
        Dim tempName As String = ""
        Try
            sqlStr = "SELECT CategoryName FROM Category"
            sqlStr &= " WHERE CategoryCode = " & CSQ(iCategoryCode)
            tempName = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read category data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return tempName
    End Function

    ''' <summary>
    ''' Same lookup, but the row must match both class and category code, so a code that exists
    ''' under a different class gives the same result as a missing one.
    ''' </summary>
    Public Function GetCategoryNameByClassByCategory(ByVal iClassCode As String, ByVal iCategoryCode As String) As String
        Dim tempName As String = ""
        Try
            sqlStr = "SELECT CategoryName FROM Category"
            sqlStr &= " WHERE ClassCode = " & CSQ(iClassCode)
            sqlStr &= " AND CategoryCode = " & CSQ(iCategoryCode)
            tempName = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read category data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return tempName
    End Function

    ''' <summary>
    ''' Loads every category, ordered by code, into a new DataSet under the table name "Category".
    ''' After showing an error it returns Nothing, so callers receive either a filled set or
    ''' Nothing.
    ''' </summary>
    Public Function GetCategoryAll() As DataSet
        Try
            sqlStr = "SELECT CategoryCode, CategoryName, ClassCode"
            sqlStr &= " FROM Category"
            sqlStr &= " ORDER By CategoryCode"
            Dim temp As New DataSet
            Me.Fill_DataSet(temp, "Category")
            Return temp
        Catch ex As Exception
            MessageBox.Show("Could not read category data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same shape as GetCategoryAll but filtered to one code. It returns Nothing only when an
    ''' exception occurs.
    ''' </summary>
    Public Function GetCategory(ByVal iCategoryCode As String) As DataSet
        Try
            sqlStr = "SELECT CategoryCode, CategoryName, ClassCode"
            sqlStr &= " FROM Category"
            sqlStr &= " WHERE CategoryCode = " & CSQ(iCategoryCode)
            Dim temp As New DataSet
            Me.Fill_DataSet(temp, "Category")
            Return temp
        Catch ex As Exception
            MessageBox.Show("Could not read category data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Categories of one class ordered by code. The following method differs only in sorting by
    ''' CategoryName.
    ''' </summary>
    Public Function GetCategoryByClass(ByVal iClassCode As String) As DataSet
        Try
            sqlStr = " SELECT CategoryCode, CategoryName, ClassCode"
            sqlStr &= " FROM Category"
            sqlStr &= " WHERE ClassCode = " & CSQ(iClassCode)
            sqlStr &= " ORDER By CategoryCode"
            Dim temp As New DataSet
            Me.Fill_DataSet(temp, "Category")
            Return temp
        Catch ex As Exception
            MessageBox.Show("Could not read category data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Function GetCategoryByClass_OrderBy_Description(ByVal iClassCode As String) As DataSet
        Try
            sqlStr = " SELECT CategoryCode, CategoryName, ClassCode"
            sqlStr &= " FROM Category"
            sqlStr &= " WHERE ClassCode = " & CSQ(iClassCode)
            sqlStr &= " ORDER By CategoryName"
            Dim temp As New DataSet
            Me.Fill_DataSet(temp, "Category")
            Return temp
        Catch ex As Exception
            MessageBox.Show("Could not read category data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the class of a category, or "" after an error message.
    ''' </summary>
    Public Function GetClassCodeByCategory(ByVal iCategoryCode As String) As String
        Dim tempName As String = ""
        Try
            sqlStr = "SELECT ClassCode FROM Category"
            sqlStr &= " WHERE CategoryCode = " & CSQ(iCategoryCode)
            tempName = Execute_Scalar_String
        Catch ex As Exception
            MessageBox.Show("Could not read category data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return tempName
    End Function

    ''' <summary>
    ''' Fills the caller's DataSet with the categories of one class that have at least one item with
    ''' positive on-hand stock on the given van. The innermost query picks ItemCode values from
    ''' StockOnVan for the van, the middle one maps them to CategoryCode through Item, and the outer
    ''' one keeps Category rows of the class whose code is in that set. The same DataSet reference
    ''' is returned, including after an exception.
    ''' </summary>
    Friend Function Select_Category(ByRef dsData As DataSet, ByVal iVanNo As String, ByVal iClassCode As String) As DataSet
        Try
            Me.sqlStr = " SELECT CategoryCode,CategoryName,ClassCode" & _
                        " FROM Category" & _
                        " WHERE ClassCode = " & CSQ(iClassCode) & _
                        " AND CategoryCode IN (SELECT DISTINCT CategoryCode FROM Item" & _
                        " WHERE ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan" & _
                        " WHERE VanNo = " & CSQ(iVanNo) & _
                        " AND OnhandQty > 0))" & _
                        " ORDER By CategoryCode"
            Me.Fill_DataSet(dsData, "Category")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Same filter as the three-argument Select_Category, ordered by CategoryName instead of
    ''' CategoryCode.
    ''' </summary>
    Friend Function Select_Category_OrderBy_Description(ByRef dsData As DataSet, ByVal iVanNo As String, ByVal iClassCode As String) As DataSet
        Try
            Me.sqlStr = " SELECT CategoryCode,CategoryName,ClassCode" & _
                        " FROM Category" & _
                        " WHERE ClassCode = " & CSQ(iClassCode) & _
                        " AND CategoryCode IN (SELECT DISTINCT CategoryCode FROM Item" & _
                        " WHERE ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan" & _
                        " WHERE VanNo = " & CSQ(iVanNo) & _
                        " AND OnhandQty > 0))" & _
                        " ORDER By CategoryName"
            Me.Fill_DataSet(dsData, "Category")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' The two closing parentheses appended in either branch end both nested subqueries, so ORDER
    ''' BY must be appended after them. When iStockDamage is True the filter tests DamageQty instead
    ''' of OnhandQty. For van V1 the tail becomes "WHERE VanNo = " &amp; CSQ("V1") &amp; " AND
    ''' DamageQty &gt; 0)) ORDER By CategoryCode".
    ''' </summary>
    Friend Function Select_Category(ByRef dsData As DataSet, ByVal iVanNo As String, ByVal iClassCode As String, ByVal iStockDamage As Boolean) As DataSet
        Try
            Me.sqlStr = " SELECT CategoryCode,CategoryName,ClassCode" & _
                        " FROM Category" & _
                        " WHERE ClassCode = " & CSQ(iClassCode) & _
                        " AND CategoryCode IN (SELECT DISTINCT CategoryCode FROM Item" & _
                        " WHERE ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan" & _
                        " WHERE VanNo = " & CSQ(iVanNo)
            If iStockDamage = True Then
                Me.sqlStr &= " AND DamageQty > 0))"
            Else
                Me.sqlStr &= " AND OnhandQty > 0))"
            End If
            Me.sqlStr &= " ORDER By CategoryCode"
            Me.Fill_DataSet(dsData, "Category")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Same damage-or-on-hand switch as the four-argument Select_Category, sorted by CategoryName.
    ''' </summary>
    Friend Function Select_Category_OrderBy_Description(ByRef dsData As DataSet, ByVal iVanNo As String, ByVal iClassCode As String, ByVal iStockDamage As Boolean) As DataSet
        Try
            Me.sqlStr = " SELECT CategoryCode,CategoryName,ClassCode" & _
                        " FROM Category" & _
                        " WHERE ClassCode = " & CSQ(iClassCode) & _
                        " AND CategoryCode IN (SELECT DISTINCT CategoryCode FROM Item" & _
                        " WHERE ItemCode IN (SELECT DISTINCT ItemCode FROM StockOnVan" & _
                        " WHERE VanNo = " & CSQ(iVanNo)
            If iStockDamage = True Then
                Me.sqlStr &= " AND DamageQty > 0))"
            Else
                Me.sqlStr &= " AND OnhandQty > 0))"
            End If
            Me.sqlStr &= " ORDER By CategoryName"
            Me.Fill_DataSet(dsData, "Category")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Puts placeholder rows ahead of the class's categories using UNION. The ' #0Select' row is
    ''' always added, and the ' #1ALL' row when HaveAllSelect is True. Each added block ends with "
    ''' UNION ", so the real SELECT always follows. The ORDER BY sorts the whole union, and the "#0"
    ''' and "#1" prefixes put Select before All. UNION also drops duplicate rows.
    ''' </summary>
    Friend Function Select_Category_Combo(ByRef dsData As DataSet, ByVal iClassCode As String, ByVal HaveAllSelect As Boolean) As DataSet
        Try
            ' The leading space in the placeholder codes sorts ahead of letters and digits under
            ' common collations, so with ORDER By ClassCode these rows usually come first.
            Me.sqlStr = " SELECT ' #0Select' AS CategoryCode, '== Select Category==' AS CategoryName, ' #0Select' AS ClassCode"
            Me.sqlStr &= " UNION "
            If HaveAllSelect = True Then
                Me.sqlStr &= " SELECT ' #1ALL' AS CategoryCode,'== Select All ==' AS CategoryName, ' #1ALL' AS ClassCode"
                Me.sqlStr &= " UNION "
            End If
            Me.sqlStr &= " SELECT CategoryCode,CategoryName,ClassCode FROM Category"
            Me.sqlStr &= " WHERE ClassCode = " & CSQ(iClassCode)
            Me.sqlStr &= " ORDER By ClassCode,CategoryCode"

            Me.Fill_DataSet(dsData, "Category")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Adds the Select placeholder to every category of all classes, sorted by class then code so
    ''' each class's categories stay together.
    ''' </summary>
    Friend Function Select_Category_Combo(ByRef dsData As DataSet) As DataSet
        Try
            Me.sqlStr = " SELECT ' #0Select' AS CategoryCode, '== Select Category==' AS CategoryName, ' #0Select' AS ClassCode" & _
                        " UNION " & _
                        " SELECT CategoryCode,CategoryName,ClassCode FROM Category" & _
                        " ORDER By ClassCode,CategoryCode"

            Me.Fill_DataSet(dsData, "Category")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function


    ''' <summary>
    ''' Plain list of one class's categories with no placeholder rows, ordered by code.
    ''' </summary>
    Friend Function Select_Category_Combo(ByRef dsData As DataSet, ByVal iClassCode As String) As DataSet
        Try
            Me.sqlStr = " SELECT CategoryCode,CategoryName,ClassCode FROM Category" & _
                        " WHERE ClassCode = " & CSQ(iClassCode) & _
                        " ORDER By CategoryCode"
            Me.Fill_DataSet(dsData, "Category")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Returns True if the Class table has any row. An exception returns False without a message,
    ''' which cannot be told apart from an empty table. The call also overwrites recordAffect.
    ''' </summary>
    Friend Function Exist_Class() As Boolean
        Try
            Me.sqlStr = " select count(*) from Class "
            recordAffect = Execute_Scalar_Integer(False)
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
    ''' Inserts one Class row from a ProductClass.ClassType, logs it with the insert flag and
    ''' returns True only if a row was written.
    ''' </summary>
    Friend Function AddClass(ByVal record As ProductClass.ClassType) As Boolean
        Try
            Me.sqlStr = " INSERT INTO Class(ClassCode, ClassName) VALUES(" & _
                        CSQ(record.ClassCode) & "," & _
                        CSQ(record.ClassName) & ")"

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", sqlStr, 0, 1, 0, 0, 0)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to class!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a lookup table of code and name filtered by Lp_ClassCode, a value that is not set
    ''' anywhere in this class. On success the DataTable is returned. After an exception the
    ''' function ends without a Return and so yields Nothing.
    ''' </summary>
    Public Function Select_LookUpCategory() As DataTable
        Try
            Me.sqlStr = " SELECT CategoryCode, CategoryName"
            Me.sqlStr &= " FROM Category"
            ' An empty Lp_ClassCode is quoted with CSQ, giving an IN list of one empty code. Any
            ' other value is pasted in unquoted, so it must already be valid SQL list content
            ' inside the parentheses.
            If Lp_ClassCode = "" Then
                Me.sqlStr &= "   WHERE ClassCode  IN ( SELECT DISTINCT ClassCode FROM Category WHERE ClassCode IN  (" & CSQ(Lp_ClassCode) & "))"
            Else
                Me.sqlStr &= "   WHERE ClassCode  IN ( SELECT DISTINCT ClassCode FROM Category WHERE ClassCode IN  (" & Lp_ClassCode & "))"
            End If
            Me.sqlStr &= " ORDER BY CategoryCode"
            Dim temp As New DataTable("Category")
            Me.Fill_DataTable(temp, "Category")
            Return temp
        Catch ex As Exception
            MessageBox.Show("Could not read category data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same query as the two-argument Select_Category_Combo, but it reports success as a Boolean
    ''' while the rows come back through dsData.
    ''' </summary>
    Friend Function Select_Category_RPT(ByRef dsData As DataSet, ByVal iClassCode As String) As Boolean
        Try
            sqlStr = " SELECT CategoryCode,CategoryName,ClassCode FROM Category" & _
                     " WHERE ClassCode = " & CSQ(iClassCode) & _
                     " ORDER By CategoryCode"
            Me.Fill_DataSet(dsData, "Category")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Category_RPT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#Region " Salesman Product "

    ''' <summary>
    ''' Narrows the van-stock category list to items in the salesman's product groups. Item is
    ''' joined through ProductGroupDetail to ProductGroup, and the group must appear in Sales for
    ''' xSalesNo. The WHERE then requires the item to be in the van's stock. The branch appends "))"
    ''' to close both the StockOnVan subquery and the outer IN. On an error it returns False after
    ''' the message.
    ''' </summary>
    Friend Function Select_Category_By_SalesmanProduct(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xVanNo As String, ByVal xClassCode As String, ByVal xStockDamage As Boolean) As Boolean
        Try
            Me.sqlStr = " SELECT CategoryCode,CategoryName,ClassCode" & _
                        " FROM Category" & _
                        " WHERE ClassCode = " & CSQ(xClassCode) & _
                    " AND CategoryCode IN (SELECT DISTINCT CategoryCode FROM Item" & _
                    " INNER JOIN ProductGroupDetail PD ON Item.ItemCode = PD.ItemCode" & _
                    " INNER JOIN ProductGroup PH ON PD.GroupCode = PH.GroupCode" & _
                    " AND PH.GroupCode IN (SELECT GroupCode FROM Sales WHERE SalesNo = " & CSQ(xSalesNo) & ")" & _
                    " WHERE Item.ItemCode IN(SELECT DISTINCT ItemCode FROM StockOnVan" & _
                    " WHERE VanNo = " & CSQ(xVanNo)
            If xStockDamage = True Then
                Me.sqlStr &= " AND DamageQty > 0))"
            Else
                Me.sqlStr &= " AND OnhandQty > 0))"
            End If
            Me.sqlStr &= " ORDER By CategoryCode"
            Me.Fill_DataSet(dsData, "Category")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Only when xMode is "" is the StockOnVan condition added, closing its own subquery with ")".
    ''' With any other value, every category of the class that has items in the salesman's groups is
    ''' listed, regardless of van stock. The ")" appended after the If closes the outer IN in both
    ''' cases. If xMode is Nothing, Equals throws, which lands in the Catch and returns False.
    ''' </summary>
    Friend Function Select_Category_By_SalesmanProduct_OrderBy_Description(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xVanNo As String, ByVal xClassCode As String, ByVal xMode As String, ByVal xStockDamage As Boolean) As Boolean
        Try
            Me.sqlStr = " SELECT CategoryCode,CategoryName,ClassCode" & _
                        " FROM Category" & _
                        " WHERE ClassCode = " & CSQ(xClassCode) & _
                    " AND CategoryCode IN (SELECT DISTINCT CategoryCode FROM Item" & _
                    " INNER JOIN ProductGroupDetail PD ON Item.ItemCode = PD.ItemCode" & _
                    " INNER JOIN ProductGroup PH ON PD.GroupCode = PH.GroupCode" & _
                    " AND PH.GroupCode IN (SELECT GroupCode FROM Sales WHERE SalesNo = " & CSQ(xSalesNo) & ")"
            If xMode.Equals("") Then
                Me.sqlStr &= " WHERE Item.ItemCode IN(SELECT DISTINCT ItemCode FROM StockOnVan" & _
                " WHERE VanNo = " & CSQ(xVanNo)
                If xStockDamage = True Then
                    Me.sqlStr &= " AND DamageQty > 0"
                Else
                    Me.sqlStr &= " AND OnhandQty > 0"
                End If
                Me.sqlStr &= ")"
            End If
            Me.sqlStr &= ")"
            Me.sqlStr &= " ORDER By CategoryName"
            Me.Fill_DataSet(dsData, "Category")
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

End Class
