' Lists code and name pairs for the entity named in the form's Tag so the caller can read back the
' chosen code. Before showing the form, the caller sets Tag and the public fields LookupFor,
' LookupFilterBy, LookupFilterBy2 and CallBy. Load hides the radio buttons and calls ShowLookup,
' which clears the list, picks a loader from Tag, then preselects the item that matches LookupFor.
' Loaders add "code<Tab>name" strings, and btnSelect_Click takes the text before the tab into
' LookupSelected. Double-clicking selects an item and closes the form with OK, and checking a
' radio button reloads the list.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports QuaveLin.CrystalReportHelper
Imports QuaveLin.TextInput
Imports System.Math


Public Class frmLookup
    ''' <summary>
    ''' Code to preselect when the list opens. ShowLookup matches it as a case-insensitive prefix.
    ''' </summary>
    Public LookupFor As String
    ''' <summary>
    ''' Passed to most loaders as their criteria. For "CustomerByRoute" it is the first route
    ''' number, and LookupFilterBy2 is the second.
    ''' </summary>
    Public LookupFilterBy As String
    Public LookupFilterBy2 As String
    ''' <summary>
    ''' Holds the code part of the chosen item once btnSelect_Click runs. The caller reads it after
    ''' the dialog closes.
    ''' </summary>
    Public LookupSelected As String
    ''' <summary>
    ''' When this is "DiscMaintain" and Tag is "ShopType" or "Customer", ShowLookup shows the three
    ''' radio buttons.
    ''' </summary>
    Public CallBy As String

    Dim strCmd As String
    Dim CustObj As New Customer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Translate Name"

    ''' <summary>
    ''' Adds one line per row of the "Class" table. iCriteria is not read. The Select button is
    ''' disabled when no rows come back.
    ''' </summary>
    Private Sub LookClass(Optional ByVal iCriteria As String = "")
        Dim objClass As ProductClass = New ProductClass
        Dim ds As DataSet = New DataSet
        ds = objClass.GetClassAll

        Dim dr As DataRow
        For Each dr In ds.Tables("Class").Rows
            ' The tab separates code from name. ShowLookup's matching and btnSelect_Click's split
            ' both depend on it.
            ListBox1.Items.Add(dr("ClassCode") & vbTab & dr("ClassName"))
        Next

        If ListBox1.Items.Count = 0 Then
            btnSelect.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' ShowLookup passes LookupFilterBy here, but the method does not read it and lists every
    ''' category.
    ''' </summary>
    Private Sub LookCategory(Optional ByVal iCriteria As String = "")
        Dim objCategory As Category = New Category
        Dim ds As DataSet = New DataSet
        ds = objCategory.GetCategoryAll

        Dim dr As DataRow
        For Each dr In ds.Tables("Category").Rows
            ListBox1.Items.Add(dr("CategoryCode") & vbTab & dr("CategoryName"))
        Next

        If ListBox1.Items.Count = 0 Then
            btnSelect.Enabled = False
        End If
    End Sub
    Private Sub LookShopType(Optional ByVal iCriteria As String = "")
        Dim objShopType As ShopType = New ShopType
        Dim ds As DataSet = New DataSet
        ' This call fills the DataSet passed in rather than returning a new one.
        objShopType.Select_ShopType_All(ds)

        Dim dr As DataRow
        For Each dr In ds.Tables("ShopType").Rows
            ListBox1.Items.Add(dr("ShopTypeCode") & vbTab & dr("ShopTypeName"))
        Next

        If ListBox1.Items.Count = 0 Then
            btnSelect.Enabled = False
        End If
    End Sub
    Private Sub LookRoute(Optional ByVal iCriteria As String = "")
    End Sub
    Private Sub LookRouteDownload(Optional ByVal iCriteria As String = "")
    End Sub
    Private Sub LookGroupPrice(Optional ByVal iCriteria As String = "")
    End Sub
    Private Sub LookVan(Optional ByVal iCriteria As String = "")
    End Sub
    Private Sub LookSales(Optional ByVal iCriteria As String = "")
    End Sub
    Private Sub LookWarehouse(Optional ByVal iCriteria As String = "")
        Dim objWhs As Warehouse = New Warehouse
        Dim ds As DataSet = New DataSet
        ' Only "NotInRoute" and an empty criteria choose a query. The loop below reads whichever
        ' table comes first in the result.
        If iCriteria = "NotInRoute" Then
            ds = objWhs.GetWarehouseNotInRoute
        ElseIf iCriteria = "" Then
            ds = objWhs.GetWarehouseAll
        End If

        For Each dr As DataRow In ds.Tables(0).Rows
            ListBox1.Items.Add(dr("WhsCode") & vbTab & dr("WhsDesc"))
        Next

        If ListBox1.Items.Count = 0 Then
            btnSelect.Enabled = False
        End If
    End Sub
    Private Sub LookCustomer(Optional ByVal iCriteria As String = "")
    End Sub
    ''' <summary>
    ''' Lists customers whose route numbers fall between the two arguments. Unlike the other
    ''' loaders, it catches load errors and shows them. It also sets the Select button's enabled
    ''' state both ways.
    ''' </summary>
    Private Sub LookCustomerByRoute(ByVal iFromRouteNo As String, ByVal iToRouteNo As String)
        Dim objCust As New Customer
        Dim ds As New DataSet
        Try
            ds = objCust.GetCustomerByBetweenRouteNo(iFromRouteNo, iToRouteNo)
            For Each dr As DataRow In ds.Tables(0).Rows
                ListBox1.Items.Add(dr("CustNo") & vbTab & dr("CustName"))
            Next

            If ListBox1.Items.Count = 0 Then
                btnSelect.Enabled = False
            Else
                btnSelect.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Could not load customer data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The DataSet can be disposed here because the list keeps only the strings built from
            ' it.
            ds.Dispose()
        End Try
    End Sub
    Private Sub LookCustOut(Optional ByVal FromRoute As String = "", Optional ByVal ToRoute As String = "")
    End Sub
    Private Sub LookRequest(Optional ByVal iCriteria As String = "")

    End Sub
    Private Sub LookRefund(Optional ByVal iCriteria As String = "")

    End Sub
    Private Sub LookGroupDiscount(Optional ByVal iCriteria As String = "")
    End Sub
    Private Sub LookCustomerStock(Optional ByVal iCriteria As String = "")
    End Sub
    Private Sub LookSalesArea(Optional ByVal iCriteria As String = "")
    End Sub
    Private Sub LookSupervisor(Optional ByVal iCriteria As String = "")
    End Sub
    Private Sub LookCustomerGroup(Optional ByVal iCriteria As String = "")
    End Sub
    Private Sub LookTripGroup(Optional ByVal iCriteria As String = "")
    End Sub
    Private Sub LookRegion(Optional ByVal iCriteria As String = "")
        ' Region is the project's own type here, since it offers SelectRegionAll.
        Dim objRegion As Region = New Region
        Dim ds As DataSet = New DataSet
        ds = objRegion.SelectRegionAll

        Dim dr As DataRow
        For Each dr In ds.Tables("Region").Rows
            ListBox1.Items.Add(dr("RegionCode") & vbTab & dr("RegionDesc"))
        Next

        If ListBox1.Items.Count = 0 Then
            btnSelect.Enabled = False
        End If
    End Sub
    Private Sub LookArea(Optional ByVal iCriteria As String = "")
        Dim objArea As Area = New Area
        Dim ds As DataSet = New DataSet
        ds = objArea.SelectAreaAll

        Dim dr As DataRow
        For Each dr In ds.Tables("Area").Rows
            ListBox1.Items.Add(dr("AreaCode") & vbTab & dr("AreaDesc"))
        Next

        If ListBox1.Items.Count = 0 Then
            btnSelect.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch on each call, so reloading from Load and from the radio
    ''' buttons never duplicates items.
    ''' </summary>
    Private Sub ShowLookup()
        ListBox1.Items.Clear()

        ' Tag must be set before the form loads. A Tag with no matching case leaves the list empty
        ' and disables Select.
        Select Case Me.Tag.ToString
            Case "CustomerStock" : LookCustomerStock()
            Case "Class" : LookClass()
            Case "Category" : LookCategory(LookupFilterBy)
            Case "Product"
            Case "Company"
            Case "ShopType"
                ' Load hides these buttons first, so they appear only for this caller.
                If CallBy = "DiscMaintain" Then
                    rdoBtnAll.Visible = True : rdoBtnNotSet.Visible = True : rdoBtnSet.Visible = True
                End If
                LookShopType()
            Case "Route" : LookRoute()
            Case "RouteDownload" : LookRouteDownload()
            Case "Van" : LookVan(LookupFilterBy)
            Case "Sales" : LookSales(LookupFilterBy)
            Case "Warehouse" : LookWarehouse(LookupFilterBy)
            Case "Customer"
                If CallBy = "DiscMaintain" Then
                    rdoBtnAll.Visible = True : rdoBtnNotSet.Visible = True : rdoBtnSet.Visible = True
                End If
                LookCustomer(LookupFilterBy)
            Case "CustOut"
                ' Replaces the caption that Load set from Tag.
                XpCaption1.Text = "Lookup - Customer Outstanding"
                LookCustOut(LookupFilterBy, LookupFilterBy2)
            Case "CustomerByRoute" : LookCustomerByRoute(LookupFilterBy, LookupFilterBy2)
            Case "Product Request" : LookRequest(LookupFilterBy)
            Case "Product Refund" : LookRefund(LookupFilterBy)
            Case "GroupDiscount" : LookGroupDiscount()
            Case "GroupPrice" : LookGroupPrice()
            Case "Supervisor" : LookSupervisor()
            Case "SalesArea" : LookSalesArea()
            Case "CustomerGroup" : LookCustomerGroup()
            Case "TripGroup" : LookTripGroup(LookupFilterBy)
            Case "Region" : LookRegion()
            Case "Area" : LookArea()
        End Select

        ' FindString is a case-insensitive prefix match that returns -1 when nothing matches. The
        ' code is tried with its tab first, so LookupFor "A1" selects "A1<Tab>..." over "A10<Tab>...".
        Dim intFound As Integer = ListBox1.FindString(LookupFor & vbTab)
        If intFound = -1 Then
            intFound = ListBox1.FindString(LookupFor)
        End If
        ListBox1.SelectedIndex = intFound

        ' If nothing matches, the first item is selected. For example, LookupFor "Z9" against
        ' items "A1" and "B2" selects "A1".
        If ListBox1.SelectedIndex = -1 And ListBox1.Items.Count > 0 Then
            ListBox1.SelectedIndex = 0
        End If
        If ListBox1.Items.Count = 0 Then
            btnSelect.Enabled = False
        End If
    End Sub

#End Region

    Private Sub frmLookup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Tag goes into the caption as it stands, so a value such as "Customer" shows " Lookup -
        ' Customer".
        XpCaption1.Text = " Lookup - " & Me.Tag
        Set_Language(Me)

        ' Checking rdoBtnAll can raise its CheckedChanged handler, which calls ShowLookup before
        ' the call at the end of Load.
        rdoBtnAll.Checked = True
        rdoBtnAll.Visible = False : rdoBtnNotSet.Visible = False : rdoBtnSet.Visible = False

        ShowLookup()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' InStr returns the 1-based position of the first tab, and Left keeps everything before
        ' it. For "A1<Tab>Alpha" the position is 3, so LookupSelected becomes "A1".
        Dim intTabPost As Short = InStr(ListBox1.SelectedItem, vbTab, CompareMethod.Text)
        LookupSelected = Microsoft.VisualBasic.Left(ListBox1.SelectedItem, intTabPost - 1)
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        ' Acts only while Select is enabled. Setting DialogResult closes a modal form and returns
        ' OK to the caller.
        If btnSelect.Enabled = True Then
            btnSelect_Click(Me, System.EventArgs.Empty)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Unchecking also raises CheckedChanged, so each handler reloads only for the button that
    ''' became checked.
    ''' </summary>
    Private Sub rdoBtnAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBtnAll.CheckedChanged
        If rdoBtnAll.Checked = True Then
            ShowLookup()
        End If
    End Sub

    Private Sub rdoBtnNotSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBtnNotSet.CheckedChanged
        If rdoBtnNotSet.Checked = True Then
            ShowLookup()
        End If
    End Sub

    Private Sub rdoBtnSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBtnSet.CheckedChanged
        If rdoBtnSet.Checked = True Then
            ShowLookup()
        End If
    End Sub

End Class
