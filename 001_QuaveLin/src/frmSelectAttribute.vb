' Lets the user pick which customers a promotion applies to, either by checking attribute values
' in a tree or by keeping a hand-picked customer list, and shows the matching customers in a grid.
' The caller sets the promotion's type, number, description and priority through the write-only
' properties before showing the form. Load labels the promotion, builds the tree from the fixed
' groups and then the attribute tables, and picks the mode from whether an SPC property is stored.
' In attribute mode, each check in the tree cascades through parent and child nodes and then
' reruns the customer query. Save deletes and rewrites the promotion's property, exclusion and
' customer-link records.
Option Explicit On
Public Class frmSelectAttribute

    ''' <summary>
    ''' Load and every query and save step read these values, so the caller must set them through
    ''' the properties below before the form is shown. _priority is copied onto each property row
    ''' and customer link that is saved.
    ''' </summary>
    Private _promtype As String = ""
    Private _promno As String = ""
    Private _priority As Short = 0
    Private _Description As String = ""

    ''' <summary>
    ''' PromObj serves the header, property and exclusion calls, AttrObj the tree queries, and
    ''' CustObj the customer queries and customer-link writes. PromObj and CustObj each open and
    ''' commit their own transactions.
    ''' </summary>
    Friend PromObj As New Promotion
    Friend AttrObj As New Attribute
    Friend CustObj As New Customer
    Public Structure string_object
        Dim table_ As String
        Dim code_ As String
    End Structure

    ''' <summary>
    ''' dsAttrTable holds the list of attribute tables. dsAttrData and dsAttrFixed are replaced for
    ''' each table or group while the tree is built, and nothing reads them afterwards.
    ''' </summary>
    Private dsAttrTable As New DataSet
    Private dsAttrData As New DataSet
    Private dsAttrFixed As New DataSet
    ''' <summary>
    ''' dsCustomer is the grid's source and is replaced on each filter run. Add_Specified_Customer
    ''' and chbAllCustomer_Click edit its Customer table in place. dsCustomer2 receives the rows
    ''' picked in the customer chooser.
    ''' </summary>
    Private dsCustomer As New DataSet
    Private dsCustomer2 As New DataSet
    ''' <summary>
    ''' Stays False until Load has built the tree and chosen a mode, so AfterCheck, btnSelect and
    ''' chbAllAttribute clicks do nothing during setup.
    ''' </summary>
    Private _FormLoaded As Boolean = False
    ''' <summary>
    ''' Set while TreeNodeChecked changes Checked on other nodes. Each such change raises AfterCheck
    ''' again, and this flag makes that handler skip those nested events.
    ''' </summary>
    Private _UseCheckedNode As Boolean = False
    Private _CurrentNode As TreeNode
    Public Structure SelectedCustomer
        Dim IsModified As Boolean
        Dim dgCustomer As DataGridView
        Dim TableCode As Object
        Dim DataCode As Object
        Dim CreatedDate As String
    End Structure
    Public mySelectedCustomer As New SelectedCustomer()
    ''' <summary>
    ''' The form reads this value only in Show_Promotion, for the CBS, BLL and GPL types.
    ''' </summary>
    Friend WriteOnly Property Description() As String
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    ''' <summary>
    ''' Show_Promotion compares this value without regard to case. It is also passed unchanged to
    ''' every attribute, customer and promotion query and write.
    ''' </summary>
    Friend WriteOnly Property PromType() As String
        Set(ByVal value As String)
            _promtype = value
        End Set
    End Property
    Friend WriteOnly Property PromNo() As String
        Set(ByVal value As String)
            _promno = value
        End Set
    End Property
    ''' <summary>
    ''' Stamped on every property row and customer link written by the save steps.
    ''' </summary>
    Friend WriteOnly Property Priority() As Short
        Set(ByVal value As Short)
            _priority = value
        End Set
    End Property
    ''' <summary>
    ''' Order matters here: the fixed groups clear the tree and must come before the attribute
    ''' tables, which append to it. Setting a radio button below raises its CheckedChanged, which
    ''' loads the grid before _FormLoaded becomes True, because those handlers do not check that
    ''' flag.
    ''' </summary>
    Private Sub frmSelectAttribute_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call Show_Promotion()
        Call Create_TreeView_Attribute_Fixed()
        Call Create_TreeView_Attribute()
        Call Show_Attribute()

        Call LanguageRM.Set_Language(Me)

        ' An SPC property is the marker Save_Promotion_Property writes in specified mode, so a
        ' promotion saved that way reopens in specified mode and any other reopens in attribute
        ' mode.
        If PromObj.Exist_PromProperty_SPC(_promtype, _promno) = True Then
            rdoSpecified.Checked = True
        Else
            rdoAttribute.Checked = True
        End If

        ' Only from here on do tree checks and the select button react. The check states set while
        ' the tree was built raised no cascade and no filter run.
        _FormLoaded = True
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' CBS, BLL and GPL promotions are labelled from the values the caller passed, with the
    ''' description hidden. Any other type is looked up with Get_PromHeader and labelled from the
    ''' stored header's own type, number and description.
    ''' </summary>
    Private Sub Show_Promotion()
        Dim promheader As Promotion.PromotionHeader = Nothing

        Try
            If _promtype.ToUpper = "CBS" Then
                lblPromType.Text = "Combo Set Promotion"
                lblPromNo.Text = _promno
                lblPromDesc.Text = _Description
                lblPromDesc.Visible = False

            ElseIf _promtype.ToUpper = "BLL" Then
                lblPromType.Text = "Billing Discount"
                lblPromNo.Text = _promno
                lblPromDesc.Text = _Description
                lblPromDesc.Visible = False

            ElseIf _promtype.ToUpper = "GPL" Then
                lblPromType.Text = "Price List"
                lblPromNo.Text = _promno
                lblPromDesc.Text = _Description
                lblPromDesc.Visible = False

            Else
                ' The label is chosen from the header's PromType, not from _promtype. A type that
                ' matches no case leaves lblPromType's text unchanged.
                PromObj.Get_PromHeader(promheader, _promtype, _promno)

                Select Case promheader.PromType.ToUpper
                    Case "DCI"
                        lblPromType.Text = "Item Promotion Set I"
                    Case "DCG"
                        lblPromType.Text = "Product Group Promotion Set I"
                    Case "FRI"
                        lblPromType.Text = "Item Promotion Set II"
                    Case "FRG"
                        lblPromType.Text = "Product Group Promotion Set II"
                    Case "PUI"
                        lblPromType.Text = "Purchase Promotion Item"
                    Case "PUG"
                        lblPromType.Text = "Purchase Promotion Group"
                    Case "POI"
                        lblPromType.Text = "Point Promotion Item"
                    Case "POG"
                        lblPromType.Text = "Point Promotion Group"
                    Case "PPS"
                        lblPromType.Text = "Promotion Price List"
                End Select

                lblPromNo.Text = promheader.PromNo
                lblPromDesc.Text = promheader.PromDesc

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one top-level node for each fixed group (branch, region, area, province, shop type, pay
    ''' type, business type) whose query returns rows, tagged with a two-letter code that
    ''' Filter_Attribute_Customer's Select Case reads. Each child's tag is the row's code, which
    ''' Save_Promotion_Property stores as DataCode under the parent's tag. A group with no rows gets
    ''' no node.
    ''' </summary>
    Private Sub Create_TreeView_Attribute_Fixed()
        Dim FoundItem As Boolean = False
        Dim CurrentTreeviewParent As TreeNode
        Dim CurrentTreeviewNode As TreeNode
        Dim tableCode As String
        Dim tableDesc As String
        Dim ChkAllAttribute As Boolean

        Try
            ChkAllAttribute = chbAllAttribute.Checked
            ' Only this method clears the tree; Create_TreeView_Attribute appends after it.
            treeviewAttribute.Nodes.Clear()

            ' Each group gets a fresh DataSet, because each Select_*_Fixed call fills a table of
            ' its own name and the row count below reads only that table.
            dsAttrFixed = New DataSet
            AttrObj.Select_Branch_Fixed(dsAttrFixed, _promtype, _promno)

            ' If the expected table is missing, the exception jumps to the Catch and every later
            ' group is skipped, but groups already added stay in the tree.
            If dsAttrFixed.Tables("BranchFixed").Rows.Count > 0 Then
                CurrentTreeviewParent = New TreeNode("Branch")
                CurrentTreeviewParent.Tag = "BR"
                CurrentTreeviewParent.Checked = chbAllAttribute.Checked

                For Each dr As DataRow In dsAttrFixed.Tables("BranchFixed").Rows
                    tableCode = CV.String(dr("BranchCode"))
                    tableDesc = CV.String(dr("BranchName"))

                    ' The all-attribute box overrides the stored flag. With the box checked, every
                    ' child is checked; otherwise a row whose UseChecked reads 1 is checked. For
                    ' example, with the box clear and UseChecked values 1 then 0, the first child
                    ' is checked and the second is not.
                    If chbAllAttribute.Checked = True Then
                        ChkAllAttribute = True
                    Else
                        If CV.Bit(dr("UseChecked")) = 1 Then
                            ChkAllAttribute = True
                        Else
                            ChkAllAttribute = False
                        End If
                    End If

                    CurrentTreeviewNode = New TreeNode(tableDesc)
                    CurrentTreeviewNode.Tag = tableCode
                    CurrentTreeviewNode.Checked = ChkAllAttribute
                    CurrentTreeviewParent.Nodes.Add(CurrentTreeviewNode)

                    If ChkAllAttribute = True Then
                        FoundItem = True
                    End If
                Next
                If ChkAllAttribute = True Then CurrentTreeviewParent.Checked = True
                treeviewAttribute.Nodes.Add(CurrentTreeviewParent)
            End If

            dsAttrFixed = New DataSet
            AttrObj.Select_Region_Fixed(dsAttrFixed, _promtype, _promno)

            If dsAttrFixed.Tables("RegionFixed").Rows.Count > 0 Then
                CurrentTreeviewParent = New TreeNode("Region")
                CurrentTreeviewParent.Tag = "RE"
                CurrentTreeviewParent.Checked = chbAllAttribute.Checked

                For Each dr As DataRow In dsAttrFixed.Tables("RegionFixed").Rows
                    tableCode = CV.String(dr("RegionCode"))
                    tableDesc = CV.String(dr("RegionDesc"))

                    If chbAllAttribute.Checked = True Then
                        ChkAllAttribute = True
                    Else
                        If CV.Bit(dr("UseChecked")) = 1 Then
                            ChkAllAttribute = True
                        Else
                            ChkAllAttribute = False
                        End If
                    End If

                    CurrentTreeviewNode = New TreeNode(tableDesc)
                    CurrentTreeviewNode.Tag = tableCode
                    CurrentTreeviewNode.Checked = ChkAllAttribute
                    CurrentTreeviewParent.Nodes.Add(CurrentTreeviewNode)

                    If ChkAllAttribute = True Then
                        FoundItem = True
                    End If
                Next
                If ChkAllAttribute = True Then CurrentTreeviewParent.Checked = True
                treeviewAttribute.Nodes.Add(CurrentTreeviewParent)
            End If

            dsAttrFixed = New DataSet
            AttrObj.Select_Area_Fixed(dsAttrFixed, _promtype, _promno)

            If dsAttrFixed.Tables("AreaFixed").Rows.Count > 0 Then
                CurrentTreeviewParent = New TreeNode("Area")
                CurrentTreeviewParent.Tag = "AR"
                CurrentTreeviewParent.Checked = chbAllAttribute.Checked

                For Each dr As DataRow In dsAttrFixed.Tables("AreaFixed").Rows
                    tableCode = CV.String(dr("AreaCode"))
                    tableDesc = CV.String(dr("AreaDesc"))

                    If chbAllAttribute.Checked = True Then
                        ChkAllAttribute = True
                    Else
                        If CV.Bit(dr("UseChecked")) = 1 Then
                            ChkAllAttribute = True
                        Else
                            ChkAllAttribute = False
                        End If
                    End If

                    CurrentTreeviewNode = New TreeNode(tableDesc)
                    CurrentTreeviewNode.Tag = tableCode
                    CurrentTreeviewNode.Checked = ChkAllAttribute
                    CurrentTreeviewParent.Nodes.Add(CurrentTreeviewNode)

                    If ChkAllAttribute = True Then
                        FoundItem = True
                    End If
                Next
                If ChkAllAttribute = True Then CurrentTreeviewParent.Checked = True
                treeviewAttribute.Nodes.Add(CurrentTreeviewParent)
            End If

            dsAttrFixed = New DataSet
            AttrObj.Select_Province_Fixed(dsAttrFixed, _promtype, _promno)

            If dsAttrFixed.Tables("ProvinceFixed").Rows.Count > 0 Then
                CurrentTreeviewParent = New TreeNode("Province")
                CurrentTreeviewParent.Tag = "PR"
                CurrentTreeviewParent.Checked = chbAllAttribute.Checked

                For Each dr As DataRow In dsAttrFixed.Tables("ProvinceFixed").Rows
                    tableCode = CV.String(dr("ProvCode"))
                    tableDesc = CV.String(dr("ProvDesc"))

                    If chbAllAttribute.Checked = True Then
                        ChkAllAttribute = True
                    Else
                        If CV.Bit(dr("UseChecked")) = 1 Then
                            ChkAllAttribute = True
                        Else
                            ChkAllAttribute = False
                        End If
                    End If

                    CurrentTreeviewNode = New TreeNode(tableDesc)
                    CurrentTreeviewNode.Tag = tableCode
                    CurrentTreeviewNode.Checked = ChkAllAttribute
                    CurrentTreeviewParent.Nodes.Add(CurrentTreeviewNode)

                    If ChkAllAttribute = True Then
                        FoundItem = True
                    End If
                Next
                If ChkAllAttribute = True Then CurrentTreeviewParent.Checked = True
                treeviewAttribute.Nodes.Add(CurrentTreeviewParent)
            End If

            dsAttrFixed = New DataSet
            AttrObj.Select_ShopType_Fixed(dsAttrFixed, _promtype, _promno)

            If dsAttrFixed.Tables("ShopTypeFixed").Rows.Count > 0 Then
                CurrentTreeviewParent = New TreeNode("ShopType")
                CurrentTreeviewParent.Tag = "SH"
                CurrentTreeviewParent.Checked = chbAllAttribute.Checked

                For Each dr As DataRow In dsAttrFixed.Tables("ShopTypeFixed").Rows
                    tableCode = CV.String(dr("ShopTypeCode"))
                    tableDesc = CV.String(dr("ShopTypeName"))

                    If chbAllAttribute.Checked = True Then
                        ChkAllAttribute = True
                    Else
                        If CV.Bit(dr("UseChecked")) = 1 Then
                            ChkAllAttribute = True
                        Else
                            ChkAllAttribute = False
                        End If
                    End If

                    CurrentTreeviewNode = New TreeNode(tableDesc)
                    CurrentTreeviewNode.Tag = tableCode
                    CurrentTreeviewNode.Checked = ChkAllAttribute
                    CurrentTreeviewParent.Nodes.Add(CurrentTreeviewNode)

                    If ChkAllAttribute = True Then
                        FoundItem = True
                    End If
                Next
                If ChkAllAttribute = True Then CurrentTreeviewParent.Checked = True
                treeviewAttribute.Nodes.Add(CurrentTreeviewParent)
            End If

            dsAttrFixed = New DataSet
            AttrObj.Select_PayType_Fixed(dsAttrFixed, _promtype, _promno)

            If dsAttrFixed.Tables("PayTypeFixed").Rows.Count > 0 Then
                CurrentTreeviewParent = New TreeNode("PayType")
                CurrentTreeviewParent.Tag = "PT"
                CurrentTreeviewParent.Checked = chbAllAttribute.Checked

                For Each dr As DataRow In dsAttrFixed.Tables("PayTypeFixed").Rows
                    ' Pay type rows have a single code column, so the same value serves as both
                    ' the node text and its tag; business type below works the same way.
                    tableCode = CV.String(dr("PayType"))
                    tableDesc = CV.String(dr("PayType"))

                    If chbAllAttribute.Checked = True Then
                        ChkAllAttribute = True
                    Else
                        If CV.Bit(dr("UseChecked")) = 1 Then
                            ChkAllAttribute = True
                        Else
                            ChkAllAttribute = False
                        End If
                    End If

                    CurrentTreeviewNode = New TreeNode(tableDesc)
                    CurrentTreeviewNode.Tag = tableCode
                    CurrentTreeviewNode.Checked = ChkAllAttribute
                    CurrentTreeviewParent.Nodes.Add(CurrentTreeviewNode)

                    If ChkAllAttribute = True Then
                        FoundItem = True
                    End If
                Next
                If ChkAllAttribute = True Then CurrentTreeviewParent.Checked = True
                treeviewAttribute.Nodes.Add(CurrentTreeviewParent)
            End If

            dsAttrFixed = New DataSet
            AttrObj.Select_BusinessType_Fixed(dsAttrFixed, _promtype, _promno)

            If dsAttrFixed.Tables("BusinessTypeFixed").Rows.Count > 0 Then
                CurrentTreeviewParent = New TreeNode("BusinessType")
                CurrentTreeviewParent.Tag = "BT"
                CurrentTreeviewParent.Checked = chbAllAttribute.Checked

                For Each dr As DataRow In dsAttrFixed.Tables("BusinessTypeFixed").Rows
                    tableCode = CV.String(dr("BusinessType"))
                    tableDesc = CV.String(dr("BusinessType"))

                    If chbAllAttribute.Checked = True Then
                        ChkAllAttribute = True
                    Else
                        If CV.Bit(dr("UseChecked")) = 1 Then
                            ChkAllAttribute = True
                        Else
                            ChkAllAttribute = False
                        End If
                    End If

                    CurrentTreeviewNode = New TreeNode(tableDesc)
                    CurrentTreeviewNode.Tag = tableCode
                    CurrentTreeviewNode.Checked = ChkAllAttribute
                    CurrentTreeviewParent.Nodes.Add(CurrentTreeviewNode)

                    If ChkAllAttribute = True Then
                        FoundItem = True
                    End If
                Next
                If ChkAllAttribute = True Then CurrentTreeviewParent.Checked = True
                treeviewAttribute.Nodes.Add(CurrentTreeviewParent)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create_TreeView_Attribute_Fixed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even after an error, so groups built before a failure are still expanded if any
            ' child was checked.
            If FoundItem = True Then treeviewAttribute.ExpandAll()
        End Try
    End Sub
    ''' <summary>
    ''' Adds one top-level node per row of the attribute-table list, tagged with TableCode. Under it
    ''' goes one child per row from a separate Select_Attribute_Data query for that table, tagged
    ''' with DataCode. Filter_Attribute_Customer handles these tags in its Case Else branch, and
    ''' Save_Promotion_Property writes them as TableCode and DataCode.
    ''' </summary>
    Private Sub Create_TreeView_Attribute()
        Dim FoundItem As Boolean = False
        Dim Count As Integer
        Dim CurrentTreeviewParent As TreeNode
        Dim CurrentTreeviewNode As TreeNode
        Dim tableCode As String
        Dim tableDesc As String
        Dim dataCode As String
        Dim dataDesc As String
        Dim ChkAllAttribute As Boolean

        Try

            Count = 0
            ChkAllAttribute = chbAllAttribute.Checked

            dsAttrTable = New DataSet
            AttrObj.Select_Attribute_Table(dsAttrTable, _promtype, _promno)

            ' Table nodes appear after the fixed groups, in the order the query returns them.
            For Each drTable As DataRow In dsAttrTable.Tables("AttributeTable").Rows
                tableCode = CV.String(drTable("TableCode"))
                tableDesc = CV.String(drTable("TableDesc"))

                ' Same precedence as the fixed groups: the all-attribute box wins; otherwise the
                ' table row's stored UseChecked sets the parent's starting state.
                If chbAllAttribute.Checked = True Then
                    ChkAllAttribute = True
                Else
                    If CV.Bit(drTable("UseChecked")) = 1 Then
                        ChkAllAttribute = True
                    Else
                        ChkAllAttribute = False
                    End If
                End If

                CurrentTreeviewParent = New TreeNode(tableDesc)
                CurrentTreeviewParent.Tag = tableCode
                CurrentTreeviewParent.Checked = ChkAllAttribute

                ' Replaced for each table, so each table's children come only from its own query.
                dsAttrData = New DataSet
                AttrObj.Select_Attribute_Data(dsAttrData, tableCode, _promtype, _promno)

                For Each drData As DataRow In dsAttrData.Tables("AttributeData").Rows
                    dataCode = CV.String(drData("DataCode"))
                    dataDesc = CV.String(drData("DataDesc"))

                    ' Each child follows the same rule, using the data row's own UseChecked.
                    If chbAllAttribute.Checked = True Then
                        ChkAllAttribute = True
                    Else
                        If CV.Bit(drData("UseChecked")) = 1 Then
                            ChkAllAttribute = True
                        Else
                            ChkAllAttribute = False
                        End If
                    End If

                    CurrentTreeviewNode = New TreeNode(dataDesc)
                    CurrentTreeviewNode.Tag = dataCode
                    CurrentTreeviewNode.Checked = ChkAllAttribute
                    CurrentTreeviewParent.Nodes.Add(CurrentTreeviewNode)

                    If ChkAllAttribute = True Then
                        FoundItem = True
                    End If
                Next

                If ChkAllAttribute = True Then CurrentTreeviewParent.Checked = True

                treeviewAttribute.Nodes.Add(CurrentTreeviewParent)
                Count += 1
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create_TreeView_Attribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If FoundItem = True Then treeviewAttribute.ExpandAll()
            ' Called in Finally, so the tree is shown even if building stopped on an error.
            treeviewAttribute.Show()
        End Try
    End Sub
    Private Sub Show_Attribute()

    End Sub
    ''' <summary>
    ''' Once the form has loaded, and only for a check made outside TreeNodeChecked, this syncs
    ''' parent and child states and then refilters the grid from the new selection. Errors from
    ''' either step are discarded here, although both callees show their own messages first.
    ''' </summary>
    Private Sub treeviewAttribute_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeviewAttribute.AfterCheck
        If _FormLoaded = True Then
            If _UseCheckedNode = False Then
                Try
                    Call TreeNodeChecked(e.Node)
                    Call Filter_Attribute_Customer()
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
    Private Sub treeviewAttribute_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeviewAttribute.AfterSelect

    End Sub
    ''' <summary>
    ''' A node with children pushes its state down to each direct child. A leaf below the top level
    ''' pushes its state up: checking it checks the parent, and unchecking it leaves the parent
    ''' checked only while some sibling is still checked. For example, with siblings A and B both
    ''' checked, unchecking B finds A and keeps the parent checked; unchecking A as well finds none
    ''' and clears the parent.
    ''' </summary>
    Private Sub TreeNodeChecked(ByVal CurrentNode As TreeNode)
        ' Set before any Checked change so that the AfterCheck events those changes raise are
        ' ignored; Finally resets it even on error.
        _UseCheckedNode = True
        Dim FoundCheck As Boolean = False
        Try
            _CurrentNode = CurrentNode

            ' GetNodeCount(True) counts all descendants, so any node with at least one child takes
            ' this branch; the tree built here is two levels deep.
            If CurrentNode.GetNodeCount(True) > 0 Then
                For Each tn As TreeNode In CurrentNode.Nodes
                    tn.Checked = CurrentNode.Checked
                    Application.DoEvents()
                Next
            Else
                ' A top-level node without children has no parent to update, so nothing happens
                ' for it.
                If CurrentNode.Level <> 0 Then
                    If CurrentNode.Checked = True Then
                        CurrentNode.Parent.Checked = CurrentNode.Checked
                    Else
                        ' The loop includes the node just unchecked, whose Checked is already
                        ' False, so the node cannot count itself.
                        For Each tn As TreeNode In CurrentNode.Parent.Nodes
                            If tn.Checked = True Then
                                FoundCheck = tn.Checked
                                Exit For
                            End If
                            Application.DoEvents()
                        Next
                        CurrentNode.Parent.Checked = FoundCheck
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TreeNodeChecked")
        Finally
            _UseCheckedNode = False
        End Try
    End Sub
    ''' <summary>
    ''' Turns the tree's checked children into filter strings. Each fixed group gets one
    ''' comma-joined list, and every other top-level node becomes a collection entry made of the
    ''' table tag, "==", and its checked data tags. These go to Select_Customer_Attribute_All_Fixed
    ''' together with the all-attribute box, and the result replaces the grid's source. Returns True
    ''' only when the query and the binding finish without an exception.
    ''' </summary>
    Private Function Filter_Attribute_Customer() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Filter_Attribute_Customer = False
        Try
            Dim custBR As String = ""
            Dim custRE As String = ""
            Dim custAR As String = ""
            Dim custPR As String = ""
            Dim custSH As String = ""
            Dim custPT As String = ""
            Dim custBT As String = ""
            Dim custAL As String = ""

            Dim coll As New Collections.ObjectModel.Collection(Of String)
            Dim strAttribute As String
            For Each tvn As TreeNode In treeviewAttribute.Nodes
                ' A top-level node without children adds nothing, so it places no condition in the
                ' filter.
                If tvn.GetNodeCount(True) > 0 Then

                    ' Tag is an Object. The fixed groups carry the two-letter codes set when the
                    ' tree was built; any other tag is an attribute table code.
                    Select Case tvn.Tag
                        Case "BR"
                            For Each childNode As TreeNode In tvn.Nodes
                                If childNode.Checked Then
                                    ' Each checked code is passed through CSQ and followed by a
                                    ' comma. For example, checked B01 and B02 build CSQ("B01") &
                                    ' "," & CSQ("B02") & ",", and the trailing comma is removed
                                    ' after the loop.
                                    custBR &= CSQ(childNode.Tag) & ","
                                End If
                                Application.DoEvents()
                            Next
                        Case "RE"
                            For Each childNode As TreeNode In tvn.Nodes
                                If childNode.Checked Then
                                    custRE &= CSQ(childNode.Tag) & ","
                                End If
                                Application.DoEvents()
                            Next
                        Case "AR"
                            For Each childNode As TreeNode In tvn.Nodes
                                If childNode.Checked Then
                                    custAR &= CSQ(childNode.Tag) & ","
                                End If
                                Application.DoEvents()
                            Next
                        Case "PR"
                            For Each childNode As TreeNode In tvn.Nodes
                                If childNode.Checked Then
                                    custPR &= CSQ(childNode.Tag) & ","
                                End If
                                Application.DoEvents()
                            Next
                        Case "SH"
                            For Each childNode As TreeNode In tvn.Nodes
                                If childNode.Checked Then
                                    custSH &= CSQ(childNode.Tag) & ","
                                End If
                                Application.DoEvents()
                            Next
                        Case "PT"
                            For Each childNode As TreeNode In tvn.Nodes
                                If childNode.Checked Then
                                    custPT &= CSQ(childNode.Tag) & ","
                                End If
                                Application.DoEvents()
                            Next
                        Case "BT"
                            For Each childNode As TreeNode In tvn.Nodes
                                If childNode.Checked Then
                                    custBT &= CSQ(childNode.Tag) & ","
                                End If
                                Application.DoEvents()
                            Next
                        Case Else
                            strAttribute = ""
                            For Each childNode As TreeNode In tvn.Nodes
                                If childNode.Checked Then
                                    strAttribute &= CSQ(childNode.Tag) & ","
                                End If
                                Application.DoEvents()
                            Next
                            ' A table with no checked child adds no entry; otherwise the trailing
                            ' comma is cut. For example, table T1 with D1 and D2 checked gives
                            ' CSQ("T1") & "==" & CSQ("D1") & "," & CSQ("D2").
                            If strAttribute.Length > 0 Then
                                coll.Add(CSQ(tvn.Tag) & "==" & strAttribute.Substring(0, strAttribute.Length - 1))
                            End If
                    End Select

                End If
            Next

            ' A trailing comma means at least one code was collected, so the comma is cut;
            ' otherwise the string is still empty and is passed through CSQ instead. The six
            ' blocks below follow the same rule.
            If custBR.EndsWith(",") = True Then
                custBR = custBR.Substring(0, custBR.Length - 1)
            Else
                custBR = CSQ(custBR)
            End If

            If custRE.EndsWith(",") = True Then
                custRE = custRE.Substring(0, custRE.Length - 1)
            Else
                custRE = CSQ(custRE)
            End If

            If custAR.EndsWith(",") = True Then
                custAR = custAR.Substring(0, custAR.Length - 1)
            Else
                custAR = CSQ(custAR)
            End If

            If custPR.EndsWith(",") = True Then
                custPR = custPR.Substring(0, custPR.Length - 1)
            Else
                custPR = CSQ(custPR)
            End If

            If custSH.EndsWith(",") = True Then
                custSH = custSH.Substring(0, custSH.Length - 1)
            Else
                custSH = CSQ(custSH)
            End If

            If custPT.EndsWith(",") = True Then
                custPT = custPT.Substring(0, custPT.Length - 1)
            Else
                custPT = CSQ(custPT)
            End If
            If custBT.EndsWith(",") = True Then
                custBT = custBT.Substring(0, custBT.Length - 1)
            Else
                custBT = CSQ(custBT)
            End If


            dsCustomer = New DataSet
            ' The final argument passes the all-attribute box's state to the query along with the
            ' lists.
            CustObj.Select_Customer_Attribute_All_Fixed(dsCustomer, _promtype, _promno, coll, custAL, custBR, _
                                                                                           custRE, custAR, custPR, custSH, custPT, custBT, chbAllAttribute.Checked)


            ' CustNo becomes the primary key so Add_Specified_Customer can use Rows.Find to spot
            ' duplicates; without a key, Find throws.
            Dim pk(0) As DataColumn
            pk(0) = dsCustomer.Tables("Customer").Columns("CustNo")
            dsCustomer.Tables("Customer").PrimaryKey = pk
            ' Because the grid is bound to the table's DefaultView, later edits to the table, such
            ' as those from chbAllCustomer_Click or Add_Specified_Customer, show in the grid.
            dgCustomer.DataSource = dsCustomer.Tables("Customer").DefaultView

            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & dsCustomer.Tables("Customer").Rows.Count.ToString & _
                                  "  " & LanguageRM.Get_Language("Record(s).")

            Filter_Attribute_Customer = True

        Catch ex As Exception
            Filter_Attribute_Customer = False
            MessageBox.Show(ex.Message, "Filter_Attribute_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Loads the customers stored for this promotion into the grid. It sets the same CustNo key as
    ''' the attribute filter, so more customers can later be merged in without duplicates.
    ''' </summary>
    Private Function Filter_Specified_Customer() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Filter_Specified_Customer = False
        Try
            dsCustomer = New DataSet
            CustObj.Select_Customer_Specified(dsCustomer, _promtype, _promno, False)

            Dim pk(0) As DataColumn
            pk(0) = dsCustomer.Tables("Customer").Columns("CustNo")
            dsCustomer.Tables("Customer").PrimaryKey = pk
            dgCustomer.DataSource = dsCustomer.Tables("Customer").DefaultView

            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & dsCustomer.Tables("Customer").Rows.Count.ToString & _
                                  "  " & LanguageRM.Get_Language("Record(s).")

            Filter_Specified_Customer = True
        Catch ex As Exception
            Filter_Specified_Customer = False
            MessageBox.Show(ex.Message, "Filter_Specified_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
    Private Function Save_Customer_Promotion_For_1_Record() As Boolean
        CustObj.BEGIN_TRANS()
        Try
            Dim cp As New Customer.CustPromotion

            Save_Customer_Promotion_For_1_Record = CustObj.Delete_CustPromotion(_promtype, _promno)

            For Each dr As DataGridViewRow In dgCustomer.Rows
                If CV.Bit(dr.Cells("ColCheck").Value) = 1 Then
                    cp.IsRecord = False
                    cp.CustNo = CV.String(dr.Cells("ColCustNo").Value)
                    cp.PromType = _promtype
                    cp.PromNo = _promno
                    cp.CreatedDate = LANRERO.CurrentDate
                    cp.Priority = _priority
                    Save_Customer_Promotion_For_1_Record = CustObj.Delete_CustPromotion(cp.CustNo)
                    Save_Customer_Promotion_For_1_Record = CustObj.Save_CustPromotion(cp)

                End If
                Application.DoEvents()
            Next
            CustObj.COMMIT_TRANS()
            Save_Customer_Promotion_For_1_Record = True
        Catch ex As Exception
            CustObj.ROLLBACK_TRANS()
            Save_Customer_Promotion_For_1_Record = False
            MessageBox.Show(ex.Message, "Save_Customer_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function Save_Customer_PriceList() As Boolean
        CustObj.BEGIN_TRANS()
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim cp As New Customer.CustomerPromotion

            Save_Customer_PriceList = CustObj.DeleteCustomer_PriceList_byNo(_promno)

            For Each dr As DataGridViewRow In dgCustomer.Rows
                If CV.Bit(dr.Cells("ColCheck").Value) = 1 Then
                    cp.CustNo = CV.String(dr.Cells("ColCustNo").Value)
                    cp.DiscSeq = "PriceList"
                    cp.PriceListNo = _promno
                    cp.DiscItem1 = _promtype

                    If CustObj.IsExistCustomerPromotion_IN_PriceList(cp.CustNo) Then
                        CustObj.UpdateCustomerPromotion_PriceList(cp.CustNo, _promno)
                    Else
                        CustObj.SaveCustomerPromotion(cp)
                    End If

                End If
            Next
            CustObj.COMMIT_TRANS()
            Save_Customer_PriceList = True
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            CustObj.ROLLBACK_TRANS()
            Save_Customer_PriceList = False
            MessageBox.Show(ex.Message, "Save_Customer_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Function

    Private Function Save_Customer_BillDiscount() As Boolean
        CustObj.BEGIN_TRANS()
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim cp As New Customer.CustomerPromotion

            Save_Customer_BillDiscount = CustObj.DeleteCustomer_BillDiscount(_promno)

            For Each dr As DataGridViewRow In dgCustomer.Rows
                If CV.Bit(dr.Cells("ColCheck").Value) = 1 Then
                    cp.CustNo = CV.String(dr.Cells("ColCustNo").Value)
                    cp.DiscSeq = _promno
                    cp.DiscItem1 = _promtype
                    CustObj.SaveCustomerPromotion(cp)
                End If
            Next
            CustObj.COMMIT_TRANS()
            Save_Customer_BillDiscount = True
        Catch ex As Exception
            CustObj.ROLLBACK_TRANS()
            Cursor.Current = Cursors.Default
            Save_Customer_BillDiscount = False
            MessageBox.Show(ex.Message, "Save_Customer_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Removes every customer link of this promotion. In specified mode it then writes one link per
    ''' grid row whose check cell reads 0; checked rows get no link. In attribute mode the links are
    ''' only removed.
    ''' </summary>
    Private Function Save_Customer_Promotion() As Boolean
        CustObj.BEGIN_TRANS()
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim cp As New Customer.CustPromotion

            ' Deleting first means customers dropped since the last save keep no link. The delete
            ' and the writes share one CustObj transaction and are rolled back together on an
            ' exception.
            Save_Customer_Promotion = CustObj.Delete_CustPromotion_ByPromotion(_promtype, _promno)

            If rdoSpecified.Checked = True Then
                For Each dr As DataGridViewRow In dgCustomer.Rows
                    If CV.Bit(dr.Cells("ColCheck").Value) = 0 Then
                        cp.IsRecord = False
                        cp.CustNo = CV.String(dr.Cells("ColCustNo").Value)
                        cp.PromType = _promtype
                        cp.PromNo = _promno
                        cp.CreatedDate = LANRERO.CurrentDate
                        cp.CreatedTime = LANRERO.CurrentTime_HHmm
                        cp.Priority = _priority
                        Save_Customer_Promotion = CustObj.Save_CustPromotion(cp)
                    End If
                Next
            End If
            CustObj.COMMIT_TRANS()
            ' This overrides the values returned by the delete and save calls, so only an
            ' exception makes this function return False.
            Save_Customer_Promotion = True
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            CustObj.ROLLBACK_TRANS()
            Save_Customer_Promotion = False
            MessageBox.Show(ex.Message, "Save_Customer_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Function
    ''' <summary>
    ''' Rewrites the promotion's property rows after deleting the old ones. Attribute mode stores
    ''' one row per checked child, with the parent's tag as TableCode and the child's tag as
    ''' DataCode; specified mode stores the single SPC row.
    ''' </summary>
    Private Function Save_Promotion_Property() As Boolean
        PromObj.BEGIN_TRANS()
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim pp As New Promotion.PromProperty

            Save_Promotion_Property = PromObj.Delete_PromProperty(_promtype, _promno)

            '----------------------------------------------------------------
            ' Save Attribute
            '----------------------------------------------------------------
            If rdoAttribute.Checked = True Then
                ' Only children are saved; a top-level node's own checked state is not written.
                For Each tns As TreeNode In treeviewAttribute.Nodes
                    If tns.GetNodeCount(True) > 0 Then
                        For Each tn As TreeNode In tns.Nodes
                            If tn.Checked Then
                                pp.IsRecord = False
                                pp.PromType = _promtype
                                pp.PromNo = _promno
                                ' CStr turns the Object tags into strings. For example, a checked
                                ' branch child writes TableCode BR and that branch's code as
                                ' DataCode.
                                pp.TableCode = CStr(tns.Tag)
                                pp.DataCode = CStr(tn.Tag)
                                pp.CreatedDate = LANRERO.CurrentDate
                                pp.Priority = _priority
                                Save_Promotion_Property = PromObj.Save_PromProperty(pp)
                            End If
                        Next
                    End If
                Next
            End If

            ' If neither radio button is checked, neither branch runs, and the promotion keeps no
            ' property rows after the delete.
            If rdoSpecified.Checked = True Then

                pp.IsRecord = False
                pp.PromType = _promtype
                pp.PromNo = _promno
                pp.TableCode = "SPC"
                pp.DataCode = "SPC"
                pp.CreatedDate = LANRERO.CurrentDate
                pp.Priority = _priority
                Save_Promotion_Property = PromObj.Save_PromProperty(pp)

            End If

            '----------------------------------------------------------------

            PromObj.COMMIT_TRANS()
            ' As in the customer step, this replaces the results of the individual calls, so only
            ' an exception yields False.
            Save_Promotion_Property = True
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            PromObj.ROLLBACK_TRANS()
            Save_Promotion_Property = False
            MessageBox.Show(ex.Message, "Save_Promotion_Property", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Cursor.Current = Cursors.Default
    End Function
    Private Function Save_Customer_ComboSet() As Boolean
        CustObj.BEGIN_TRANS()
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim cc As New Customer.CustomerComboSet

            Save_Customer_ComboSet = CustObj.Delete_Customer_ComboSet(_promno)

            For Each dr As DataGridViewRow In dgCustomer.Rows
                If CV.Bit(dr.Cells("ColCheck").Value) = 1 Then
                    cc.CustNo = CV.String(dr.Cells("ColCustNo").Value)
                    cc.CSetNo = _promno
                    CustObj.Save_Customer_ComboSet(cc)
                End If
            Next

            CustObj.COMMIT_TRANS()
            Save_Customer_ComboSet = True
        Catch ex As Exception
            CustObj.ROLLBACK_TRANS()
            Save_Customer_ComboSet = False
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "Save_Customer_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' In attribute mode, every grid row whose check cell reads 1 becomes an exclusion record for
    ''' this promotion. In specified mode the old exclusions are deleted and none are written.
    ''' </summary>
    Private Function Save_Promotion_Exclude() As Boolean
        Dim FoundItem As Boolean = False
        PromObj.BEGIN_TRANS()
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim pe As New Promotion.PromExclude

            ' The old exclusions are removed inside the same PromObj transaction as the new
            ' writes, so a rollback restores them.
            Save_Promotion_Exclude = PromObj.Delete_PromExclude(_promtype, _promno)

            If rdoAttribute.Checked = True Then
                For Each dr As DataGridViewRow In dgCustomer.Rows
                    If CV.Bit(dr.Cells("ColCheck").Value) = 1 Then
                        pe.IsRecord = False
                        pe.PromType = _promtype
                        pe.PromNo = _promno
                        pe.CustNo = CV.String(dr.Cells("ColCustNo").Value)
                        pe.CreatedDate = LANRERO.CurrentDate
                        pe.CreatedTime = LANRERO.CurrentTime_HHmm
                        Save_Promotion_Exclude = PromObj.Save_PromExclude(pe)
                    End If
                Next
            End If

            ' Committed even when nothing was written, so in specified mode only the delete takes
            ' effect.
            PromObj.COMMIT_TRANS()

            Save_Promotion_Exclude = True
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            PromObj.ROLLBACK_TRANS()
            Save_Promotion_Exclude = False
            MessageBox.Show(ex.Message, "Save_Promotion_Exclude", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Function
    ''' <summary>
    ''' The property step runs first, then the exclusion step, then the customer step. Each runs
    ''' only if the one before returned True, and the success message needs all three. Each step commits in its
    ''' own transaction, so a failure in a later step does not undo an earlier one.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Each save step sets and resets the wait cursor itself, so the cursor can revert to the
        ' default between steps; this Finally resets it once more at the end.
        Cursor.Current = Cursors.WaitCursor
        Try
            If Save_Promotion_Property() = True AndAlso Save_Promotion_Exclude() = True AndAlso Save_Customer_Promotion() = True Then

                Dim msg As String = "The data have been successfully saved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Save", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                ' OK tells the caller that all three steps succeeded. On failure the form stays
                ' open, so the user can adjust the selection and save again.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Dim msg As String = "Cannot save the data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Save", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Nothing is written until btnSave runs, so cancelling leaves the stored records as
            ' they were.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnCancel", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the grid for whichever mode is checked. Any unsaved changes to the check column and
    ''' any customers added by hand are lost, because dsCustomer is replaced.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        If _FormLoaded = True Then
            Try
                If rdoAttribute.Checked = True Then Call Filter_Attribute_Customer()
                If rdoSpecified.Checked = True Then Call Filter_Specified_Customer()
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub dgCustomer_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCustomer.CellClick
    End Sub

    Private Sub dgCustomer_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCustomer.CellContentClick
    End Sub

    Private Sub dgCustomer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgCustomer.Click
    End Sub

    Private Sub chbAllAttribute_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAllAttribute.CheckedChanged

    End Sub

    ''' <summary>
    ''' Setting each top-level node raises AfterCheck, which cascades the state to that node's
    ''' children and reruns the customer filter, so the filter runs once for each top-level node.
    ''' </summary>
    Private Sub chbAllAttribute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAllAttribute.Click
        If _FormLoaded Then
            Try
                For Each tvn As TreeNode In treeviewAttribute.Nodes
                    tvn.Checked = chbAllAttribute.Checked
                Next

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub chbAllCustomer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAllCustomer.CheckedChanged

    End Sub

    ''' <summary>
    ''' Sets the UseChecked column of every loaded customer to the box's state and rebinds the grid.
    ''' If no customer table has been loaded yet, the error is discarded.
    ''' </summary>
    Private Sub chbAllCustomer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAllCustomer.Click
        Try
            For Each dr As DataRow In dsCustomer.Tables("Customer").Rows
                dr("UseChecked") = CV.Bit(chbAllCustomer.Checked)
            Next
            dgCustomer.DataSource = dsCustomer.Tables("Customer").DefaultView
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the customer chooser and, on OK, merges its Selected_CustNo into the grid. The chooser
    ''' is disposed whichever way it closes, unless an exception is thrown first.
    ''' </summary>
    Private Sub btnBrowseExcept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseCustomer.Click
        Try
            Dim frm As New frmSelectCustomerChecked

            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Call Add_Specified_Customer(frm.Selected_CustNo)
            End If
            frm.Dispose()
            frm.Close()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnDeleteExcept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCustomer.Click
    End Sub
    ''' <summary>
    ''' Looks up the chosen numbers with Select_Customer_IN_CustNo and appends each customer not
    ''' already in the grid's table, matched by CustNo through the primary key the filter methods
    ''' set. For example, if the grid holds C1 and the chooser returns C1 and C2, C1 is found and
    ''' skipped and C2 is added.
    ''' </summary>
    Private Sub Add_Specified_Customer(ByVal xSelectedCustNo As String)
        Cursor.Current = Cursors.WaitCursor

        Try
            CustObj.Select_Customer_IN_CustNo(dsCustomer2, xSelectedCustNo)
            For Each dr As DataRow In dsCustomer2.Tables("Customer").Rows
                Dim drCust As DataRow
                With dsCustomer.Tables("Customer")
                    ' Find returns Nothing for a missing key and IndexOf(Nothing) returns -1, so
                    ' -1 here means the customer is new.
                    If .Rows.IndexOf(.Rows.Find(CV.String(dr("CustNo")))) = -1 Then
                        drCust = .NewRow
                        drCust("CustNo") = CV.String(dr("CustNo"))
                        drCust("CustName") = CV.String(dr("CustName"))
                        ' Customers added by hand start with UseChecked set to False.
                        drCust("UseChecked") = False
                        .Rows.Add(drCust)
                    End If
                    ' Marks the table's rows as unchanged. The grid is bound to this same table,
                    ' so an added row appears at once.
                    .AcceptChanges()
                End With
                Application.DoEvents()
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Add_Specified_Customer")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    Private Sub Remove_Specified_Customer()
        Try
            Dim currentCustNo As String
            With dgCustomer
                currentCustNo = CStr(.Item(0, .CurrentRow.Index).Value)
            End With

            Dim foundIdx As Integer = -1
            With dsCustomer.Tables("Customer")
                foundIdx = .Rows.IndexOf(.Rows.Find(currentCustNo))
                If foundIdx = -1 Then
                    Dim msg As String = "The customer data are not found."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Customer", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                .Rows.RemoveAt(foundIdx)
                .AcceptChanges()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Remove_Specified_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the tree only in attribute mode. When attribute mode is chosen, the grid is rebuilt
    ''' from the tree's current checks.
    ''' </summary>
    Private Sub rdoAttribute_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAttribute.CheckedChanged
        Try
            treeviewAttribute.Enabled = rdoAttribute.Checked

            If rdoAttribute.Checked = True Then
                Call Filter_Attribute_Customer()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The browse and delete buttons are enabled only in specified mode, and choosing that mode
    ''' reloads the customers stored for this promotion.
    ''' </summary>
    Private Sub rdoSpecified_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSpecified.CheckedChanged
        Try
            btnBrowseCustomer.Enabled = rdoSpecified.Checked
            btnDeleteCustomer.Enabled = rdoSpecified.Checked

            If rdoSpecified.Checked = True Then
                Call Filter_Specified_Customer()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub rdoAttribute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAttribute.Click

    End Sub

    Private Sub rdoSpecified_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSpecified.Click


    End Sub
End Class
