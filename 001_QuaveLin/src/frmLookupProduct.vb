''' <summary>
''' Shows a product picker in which the user selects a class or category from a two-level tree and
''' then picks a product from the list beside it. On Load, the van number and sales number set
''' through the write-only properties decide which of three tree builders runs. Selecting a node
''' fills the list through one of two list loaders, using the same van test. A double-click or Enter
''' writes the chosen item code to LookupSelected and its category to the Shared ProdCategory, then
''' returns OK. Set the properties before the form loads. Because ProdCategory is Shared, the last
''' category carries over to later instances and is reselected when their tree is built.
''' </summary>
Public Class frmLookupProduct

    Public LookupFor As String ' {Categ , Prod , Class}
    Public LookupFilterBy As String ' {9-ClassCode , 9-CatCode }
    Public LookupSelected As String
    Public CallBy As String
    ''' <summary>
    ''' Shared by every instance of the form. It is written when a category node or a product is
    ''' chosen, and read after each tree build to reselect the matching category node.
    ''' </summary>
    Public Shared ProdCategory As String = ""

    ''' <summary>
    ''' Never initialised, so it is Nothing until VanNo is set; in VB, Nothing = "" is True, so an
    ''' unset van takes the unfiltered path in Load and AfterSelect.
    ''' </summary>
    Private _use_vanno As String
    Private _use_stock_damage As Boolean
    Private _filter_text As String = ""
    ''' <summary>
    ''' An empty value makes Load pick Show_Product over the salesman builder; the value is also
    ''' passed to every product query.
    ''' </summary>
    Private _use_salesno As String = ""
    ''' <summary>
    ''' Only the exact, case-sensitive value "GoodsReturn" changes anything: List_Product then uses
    ''' the return queries.
    ''' </summary>
    Private _use_mode As String = ""

    Public ProdObj As New Product
    Public ClassObj As New ProductClass
    Public CategoryObj As New Category

    Friend WriteOnly Property VanNo() As String
        Set(ByVal Value As String)
            _use_vanno = Value
        End Set
    End Property

    Friend WriteOnly Property StockDamage() As Boolean
        Set(ByVal value As Boolean)
            _use_stock_damage = value
        End Set
    End Property

    Friend WriteOnly Property Filter_Text() As String
        Set(ByVal Value As String)
            _filter_text = Value
        End Set
    End Property

    Friend WriteOnly Property SalesNo() As String
        Set(ByVal Value As String)
            _use_salesno = Value
        End Set
    End Property

    Friend WriteOnly Property Mode() As String
        Set(ByVal Value As String)
            _use_mode = Value
        End Set
    End Property

    ''' <summary>
    ''' Columns.Add appends, so callers clear first or the columns would double. The Category column
    ''' has width 0 and stays hidden, but btnSelect_Click still reads it as SubItems(2).
    ''' </summary>
    Private Sub ListItemFormat()
        With ListView1
            .View = View.Details
            .Columns.Add("Item Code", 80, HorizontalAlignment.Left)
            .Columns.Add("Description", 260, HorizontalAlignment.Left)
            .Columns.Add("Category", 0, HorizontalAlignment.Left)
            .FullRowSelect = True
        End With
    End Sub

    Private Sub ListItemClearData()
        ListView1.Columns.Clear()
        ListView1.Items.Clear()
    End Sub

    ''' <summary>
    ''' Product list for the unfiltered path: the Tag of a class node or a category node becomes
    ''' Criteria, and ByCategory picks the matching query. Each row must carry ItemCode, ItemDesc
    ''' and CategoryCode, and every item gets image index 2. If the query fails, the error is shown
    ''' and the list stays empty with its columns rebuilt.
    ''' </summary>
    Private Sub ListItemLoadData(ByVal ByCategory As Boolean, ByVal Criteria As String)
        Dim dr As DataRow
        Dim ds As New DataSet

        Try
            ListItemClearData()
            ListItemFormat()

            ds = New DataSet()
            If ByCategory Then
                ds = ProdObj.GetProductByCategory(Criteria, _use_salesno)
            Else
                ds = ProdObj.GetProductByClass(Criteria, _use_salesno)
            End If

            With ListView1
                Dim lvi As ListViewItem
                For Each dr In ds.Tables(0).Rows
                    lvi = .Items.Add(dr("ItemCode"), 2)
                    lvi.SubItems.Add(dr("ItemDesc"))
                    lvi.SubItems.Add(dr("CategoryCode"))
                Next
            End With

            ' Preselecting the first row lets Enter or Select pick a product without a click
            ' first.
            If ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ListItemLoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether the load succeeds or fails, so a wait cursor set elsewhere is always
            ' reset.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds the tree from all classes, with each root tagged with its ClassCode and each child
    ''' with its CategoryCode. It runs one category query per class, so 5 classes mean 6 queries.
    ''' Image index 0 is the normal icon and 1 the selected one.
    ''' </summary>
    Private Sub ShowLookup()
        Dim dr As DataRow
        Dim ds As New DataSet
        Dim dsCategory As New DataSet
        Dim iKey As Short
        Dim iCatg As Short
        Dim iSubC As Short
        Dim arrKey As New ArrayList
        Dim arrCatg As New ArrayList
        Dim RecentNode As TreeNode

        Dim tnKey As TreeNode
        Dim tnSubCatg As TreeNode

        ' Clearing first matters because the radio buttons call this again on an already filled
        ' form.
        TreeView1.Nodes.Clear()
        ListItemClearData()
        ListItemFormat()

        ds = New DataSet
        ds = ClassObj.GetClassAll_OrderBy_Description

        ' Codes and names go into two parallel ArrayLists; index i in one always matches index i
        ' in the other.
        For Each dr In ds.Tables(0).Rows
            arrKey.Add(dr.Item("ClassCode"))
            arrCatg.Add(dr.Item("ClassName"))
        Next

        For iKey = 0 To arrKey.Count - 1

            ' ClassLevel(1)
            tnKey = New TreeNode(arrCatg.Item(iKey), 0, 1)
            tnKey.Tag = arrKey.Item(iKey) 'Assign CODE(Return) value
            TreeView1.Nodes.Add(tnKey)
            If RecentNode Is Nothing Then RecentNode = tnKey

            ' CategoryLevel
            dsCategory = New DataSet
            dsCategory = CategoryObj.GetCategoryByClass_OrderBy_Description(arrKey.Item(iKey))

            For Each dr In dsCategory.Tables(0).Rows
                tnSubCatg = New TreeNode(dr.Item("CategoryName"), 0, 1)
                tnSubCatg.Tag = dr.Item("CategoryCode") 'Assign CODE(Return) value
                tnKey.Nodes.Add(tnSubCatg)
            Next
        Next

        Try
            ' Only second-level nodes are compared with ProdCategory. Exit For leaves only the
            ' inner loop, so the scan moves on to the next class. Setting SelectedNode raises
            ' AfterSelect, which fills the list. For example, a match at class 1, child 3 selects
            ' that node and ListItemLoadData(True, code) then runs.
            If (TreeView1.GetNodeCount(True) > 0) AndAlso (ProdCategory.Length > 0) Then
                For iCatg = 0 To (TreeView1.GetNodeCount(False) - 1)
                    For iSubC = 0 To (TreeView1.Nodes.Item(iCatg).GetNodeCount(False) - 1)
                        If TreeView1.Nodes.Item(iCatg).Nodes.Item(iSubC).Tag = ProdCategory Then
                            TreeView1.SelectedNode = TreeView1.Nodes.Item(iCatg).Nodes.Item(iSubC)
                            Exit For
                        End If
                    Next
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Could not show lookup data!" + Chr(13) + Chr(10) + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same tree shape as ShowLookup, but classes and categories are limited to the van number. The
    ''' damage flag is passed only when True, which selects the other overload.
    ''' </summary>
    Private Sub Show_Product()
        Dim dr As DataRow
        Dim ds As New DataSet
        Dim dsCategory As New DataSet
        Dim iKey As Short
        Dim iCatg As Short
        Dim iSubC As Short
        Dim arrKey As New ArrayList
        Dim arrCatg As New ArrayList
        Dim RecentNode As TreeNode

        Dim tnKey As TreeNode
        Dim tnSubCatg As TreeNode

        TreeView1.Nodes.Clear()
        ListItemClearData()
        ListItemFormat()

        ds = New DataSet

        If _use_stock_damage = True Then
            ClassObj.Select_Class_OrderBy_Description(ds, _use_vanno, _use_stock_damage)
        Else
            ClassObj.Select_Class_OrderBy_Description(ds, _use_vanno)
        End If

        For Each dr In ds.Tables(0).Rows
            arrKey.Add(dr.Item("ClassCode"))
            arrCatg.Add(dr.Item("ClassName"))
        Next

        For iKey = 0 To arrKey.Count - 1

            ' ClassLevel(1)
            tnKey = New TreeNode(arrCatg.Item(iKey), 0, 1)
            tnKey.Tag = arrKey.Item(iKey) 'Assign CODE(Return) value
            TreeView1.Nodes.Add(tnKey)
            If RecentNode Is Nothing Then RecentNode = tnKey

            ' CategoryLevel
            dsCategory = New DataSet

            If _use_stock_damage = True Then
                CategoryObj.Select_Category_OrderBy_Description(dsCategory, _use_vanno, arrKey.Item(iKey), _use_stock_damage)
            Else
                CategoryObj.Select_Category_OrderBy_Description(dsCategory, _use_vanno, arrKey.Item(iKey))
            End If

            For Each dr In dsCategory.Tables(0).Rows
                tnSubCatg = New TreeNode(dr.Item("CategoryName"), 0, 1)
                tnSubCatg.Tag = dr.Item("CategoryCode") 'Assign CODE(Return) value
                tnKey.Nodes.Add(tnSubCatg)
            Next
        Next

        Try
            If (TreeView1.GetNodeCount(True) > 0) AndAlso (ProdCategory.Length > 0) Then
                For iCatg = 0 To (TreeView1.GetNodeCount(False) - 1)
                    For iSubC = 0 To (TreeView1.Nodes.Item(iCatg).GetNodeCount(False) - 1)
                        If TreeView1.Nodes.Item(iCatg).Nodes.Item(iSubC).Tag = ProdCategory Then
                            TreeView1.SelectedNode = TreeView1.Nodes.Item(iCatg).Nodes.Item(iSubC)
                            Exit For
                        End If
                    Next
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Salesman variant: both levels are queried with sales, van, mode and the damage flag
    ''' together, with no branching on the flag.
    ''' </summary>
    Private Sub Show_Product_By_Salesman_Product()
        Dim dr As DataRow
        Dim ds As New DataSet
        Dim dsCategory As New DataSet
        Dim iKey As Short
        Dim iCatg As Short
        Dim iSubC As Short
        Dim arrKey As New ArrayList
        Dim arrCatg As New ArrayList
        Dim RecentNode As TreeNode

        Dim tnKey As TreeNode
        Dim tnSubCatg As TreeNode

        TreeView1.Nodes.Clear()
        ListItemClearData()
        ListItemFormat()

        ds = New DataSet
        ClassObj.Select_Class_By_SalesmanProduct_OrderBy_Description(ds, _use_salesno, _use_vanno, _use_mode, _use_stock_damage)

        For Each dr In ds.Tables(0).Rows
            arrKey.Add(dr.Item("ClassCode"))
            arrCatg.Add(dr.Item("ClassName"))
        Next

        For iKey = 0 To arrKey.Count - 1

            ' ClassLevel(1)
            tnKey = New TreeNode(arrCatg.Item(iKey), 0, 1)
            tnKey.Tag = arrKey.Item(iKey) 'Assign CODE(Return) value
            TreeView1.Nodes.Add(tnKey)
            If RecentNode Is Nothing Then RecentNode = tnKey

            ' CategoryLevel
            dsCategory = New DataSet

            CategoryObj.Select_Category_By_SalesmanProduct_OrderBy_Description(dsCategory, _use_salesno, _use_vanno, arrKey.Item(iKey), _use_mode, _use_stock_damage)

            For Each dr In dsCategory.Tables(0).Rows
                tnSubCatg = New TreeNode(dr.Item("CategoryName"), 0, 1)
                tnSubCatg.Tag = dr.Item("CategoryCode") 'Assign CODE(Return) value
                tnKey.Nodes.Add(tnSubCatg)
            Next
        Next

        Try
            If (TreeView1.GetNodeCount(True) > 0) AndAlso (ProdCategory.Length > 0) Then
                For iCatg = 0 To (TreeView1.GetNodeCount(False) - 1)
                    For iSubC = 0 To (TreeView1.Nodes.Item(iCatg).GetNodeCount(False) - 1)
                        If TreeView1.Nodes.Item(iCatg).Nodes.Item(iSubC).Tag = ProdCategory Then
                            TreeView1.SelectedNode = TreeView1.Nodes.Item(iCatg).Nodes.Item(iSubC)
                            Exit For
                        End If
                    Next
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Product list for the van path, chosen from four queries by node level (ByCategory) and
    ''' whether mode is GoodsReturn. Each query fills the DataSet passed in rather than returning
    ''' one.
    ''' </summary>
    Private Sub List_Product(ByVal ByCategory As Boolean, ByVal Criteria As String)
        Dim dr As DataRow
        Dim ds As New DataSet

        Try
            ListItemClearData()
            ListItemFormat()

            ds = New DataSet
            If ByCategory Then
                If _use_mode.Equals("GoodsReturn") Then
                    ProdObj.Select_Product_Category_for_Return(ds, _use_vanno, Criteria, _use_stock_damage, _use_salesno)
                Else
                    ProdObj.Select_Product_Category(ds, _use_vanno, Criteria, _use_stock_damage, _use_salesno)
                End If
            Else
                If _use_mode.Equals("GoodsReturn") Then
                    ProdObj.Select_Product_Class_for_Return(ds, _use_vanno, Criteria, _use_stock_damage, _use_salesno)
                Else
                    ProdObj.Select_Product_Class(ds, _use_vanno, Criteria, _use_stock_damage, _use_salesno)
                End If
            End If

            With ListView1
                Dim lvi As ListViewItem
                For Each dr In ds.Tables(0).Rows
                    lvi = .Items.Add(dr("ItemCode"), 2)
                    lvi.SubItems.Add(dr("ItemDesc"))
                    lvi.SubItems.Add(dr("CategoryCode"))
                Next
            End With

            If ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "List_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Load-time routing. An empty van gives the unfiltered tree; a van with no sales number gives
    ''' Show_Product; a van with a sales number gives the salesman tree.
    ''' </summary>
    Private Sub frmLookupProduct_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the button was not already checked, this raises CheckedChanged, which runs ShowLookup
        ' before the branch below rebuilds the tree.
        rdoBtnAll.Checked = True
        ' The filter radio buttons are made visible only for the DiscMaintain caller.
        If CallBy = "DiscMaintain" Then
            rdoBtnAll.Visible = True
            rdoBtnNotSet.Visible = True
            rdoBtnSet.Visible = True
        End If

        If _use_vanno = "" Then ' No van condition
            ShowLookup()
        Else ' Van condition exists
            If _use_salesno = "" Then
                Show_Product()
            Else
                Show_Product_By_Salesman_Product()
            End If


        End If


        Set_Language(Me)
    End Sub

    Private Sub frmLookupProduct_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
    End Sub

    ''' <summary>
    ''' A node with no parent is a class and is listed by class. A child node is a category, so its
    ''' code is stored in ProdCategory before listing. The van test matches Load, so the list comes
    ''' from the same source as the tree.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        If _use_vanno = "" Then
            If e.Node.Parent Is Nothing Then
                ListItemLoadData(False, e.Node.Tag)
            Else
                ProdCategory = e.Node.Tag : ListItemLoadData(True, e.Node.Tag)
            End If
        Else ' van condition
            If e.Node.Parent Is Nothing Then
                List_Product(False, e.Node.Tag)
            Else
                ProdCategory = e.Node.Tag : List_Product(True, e.Node.Tag)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the selection without closing the form. If nothing is selected, LookupSelected and
    ''' ProdCategory keep their previous values. SubItems(2) is the hidden Category column, so
    ''' ProdCategory becomes the product's own category code.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        If ListView1.Items.Count > 0 AndAlso ListView1.SelectedItems.Count > 0 Then
            LookupSelected = ListView1.SelectedItems.Item(0).Text
            ProdCategory = ListView1.SelectedItems.Item(0).SubItems.Item(2).Text
        End If
    End Sub

    ''' <summary>
    ''' Setting DialogResult closes a form shown with ShowDialog; the caller then reads
    ''' LookupSelected.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        btnSelect_Click(Me, System.EventArgs.Empty)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ListView1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListView1.KeyPress
        ' Keys.Enter is 13, the carriage-return character produced by the Enter key.
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter Then
            btnSelect_Click(Me, System.EventArgs.Empty)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both on the button being unchecked and on the one being checked; the
    ''' Checked guard keeps a switch to a single rebuild. All three radio handlers call the same
    ''' ShowLookup.
    ''' </summary>
    Private Sub rdoBtnAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBtnAll.CheckedChanged
        If rdoBtnAll.Checked Then ShowLookup()
    End Sub

    Private Sub rdoBtnNotSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBtnNotSet.CheckedChanged
        If rdoBtnNotSet.Checked Then ShowLookup()
    End Sub

    Private Sub rdoBtnSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBtnSet.CheckedChanged
        If rdoBtnSet.Checked Then ShowLookup()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
End Class
