' A lookup dialog that lists "code<Tab>name" lines in ListBox1 and hands back the code the user
' picks. The caller sets Tag to choose the list, LookupFor to preselect an entry and, where
' needed, LookupFilterBy, LookupFilterBy2 and CallBy, all before the form loads, because Load
' reads them. ShowLookup clears the list and dispatches on Tag to one Look* loader, which fills
' rows from a data object. btnSelect_Click cuts the code from the selected line into
' LookupSelected. The radio buttons only re-run ShowLookup.
Imports QuaveLin.Common
Partial Public Class frmLookup_Customer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The six values from the constructor are passed unchanged to GetCustomerLookup when Tag is
    ''' "Customer"; no other list reads them.
    ''' </summary>
    Dim groupCode1 As String
    Dim groupCode2 As String
    Dim shoptype1 As String
    Dim shoptype2 As String
    Dim provCode As String
    Dim AmphurCode As String

    ''' <summary>
    ''' The filters are stored only after InitializeComponent. They are not read until Load, so the
    ''' controls and the filters are both ready by then.
    ''' </summary>
    Public Sub New(ByVal groupCode1_ As String, ByVal groupCode2_ As String, ByVal shoptype1_ As String, ByVal shoptype2_ As String,
                   ByVal provCode_ As String, ByVal AmphurCode_ As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        groupCode1 = groupCode1_
        groupCode2 = groupCode2_
        shoptype1 = shoptype1_
        shoptype2 = shoptype2_
        provCode = provCode_
        AmphurCode = AmphurCode_
    End Sub

    '--- external params: ---
    Public LookupFor As String
    ''' <summary>
    ''' Passed as iCriteria to several loaders; for "CustomerByRoute" and "CustOut" it is the first
    ''' route bound.
    ''' </summary>
    Public LookupFilterBy As String
    Public LookupFilterBy2 As String
    ''' <summary>
    ''' Output value: the text before the first tab of the chosen line, set by btnSelect_Click.
    ''' </summary>
    Public LookupSelected As String
    ''' <summary>
    ''' When this is "DiscMaintain" for the "ShopType" or "Customer" lists, ShowLookup shows the
    ''' three radio buttons that Load hides.
    ''' </summary>
    Public CallBy As String

    Dim strCmd As String
    ''' <summary>
    ''' Created with the form and reused on each "Customer" reload.
    ''' </summary>
    Dim CustObj As New Customer()

    Private Sub LookClass(Optional ByVal iCriteria As String = "")
        Dim objclass As New ProductClass
        Dim ds As New DataSet
        ' The DataSet returned replaces the empty one built above, and rows are read from the
        ' table named "Class"; a result without that table would fail in the loop.
        ds = objclass.GetClassAll

        Dim row As DataRow

        For Each row In ds.Tables("Class").Rows
            ListBox1.Items.Add(row("ClassCode") & vbTab & row("ClassName"))
        Next
        ' The button is only ever disabled here, so an empty class list leaves Select unusable for
        ' the life of the form.
        If ListBox1.Items.Count = 0 Then btnSelect.Enabled = False
    End Sub

    Private Sub LookCategory(Optional ByVal iCriteria As String = "")
        Dim objcat As New Category
        Dim ds As New DataSet
        ds = objcat.GetCategoryAll

        Dim row As DataRow

        For Each row In ds.Tables("Category").Rows
            ListBox1.Items.Add(row("CategoryCode") & vbTab & row("CategoryName"))
        Next
        If ListBox1.Items.Count = 0 Then btnSelect.Enabled = False
    End Sub

    Private Sub LookProduct(Optional ByVal iCriteria As String = "")
    End Sub

    Private Sub LookCompany(Optional ByVal iCriteria As String = "")
    End Sub

    Private Sub LookShopType(Optional ByVal iCriteria As String = "")
        Dim obj As New ShopType
        Dim ds As New DataSet
        ' Unlike the other loaders, this call fills the DataSet passed in rather than returning a
        ' new one.
        obj.Select_ShopType_All(ds)

        Dim row As DataRow

        For Each row In ds.Tables("ShopType").Rows
            ListBox1.Items.Add(row("ShopTypeCode") & vbTab & row("ShopTypeName"))
        Next

        If ListBox1.Items.Count = 0 Then btnSelect.Enabled = False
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

    ' >> 01/03/2012
    Private Sub LookWarehouse(Optional ByVal iCriteria As String = "")
        Dim objwh As New Warehouse()
        Dim ds As New DataSet
        ' "NotInRoute" lists warehouses not in a route and "" lists all of them. Rows are read
        ' from the first table, whatever it is named.
        If iCriteria = "NotInRoute" Then
            ds = objwh.GetWarehouseNotInRoute()
        ElseIf iCriteria = "" Then
            ds = objwh.GetWarehouseAll
        End If

        Dim row As DataRow

        For Each row In ds.Tables(0).Rows
            ListBox1.Items.Add(row("WhsCode") & vbTab & row("WhsDesc"))
        Next
        If ListBox1.Items.Count = 0 Then btnSelect.Enabled = False
    End Sub
    ' << 01/03/2012

    Private Sub LookCustomer(Optional ByVal iCriteria As String = "")
        ' The filters come from the constructor fields; iCriteria is not read here.
        Dim dtCust As DataTable = CustObj.GetCustomerLookup(Me.groupCode1, Me.groupCode2, Me.shoptype1, Me.shoptype2,
                                                            Me.provCode, Me.AmphurCode)

        For Each row As DataRow In dtCust.Rows
            ListBox1.Items.Add(row("CustNo") & vbTab & row("CustName"))
        Next

        'If there is not items in list
        If ListBox1.Items.Count = 0 Then
            btnSelect.Enabled = False
        Else
            btnSelect.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The route bounds come from LookupFilterBy and LookupFilterBy2, and both are passed as
    ''' strings to GetCustomerByBetweenRouteNo.
    ''' </summary>
    Private Sub LookCustomerByRoute(ByVal iFromRouteNo As String, ByVal iToRouteNo As String)
        Dim objCust As New Customer()
        Dim ds As New DataSet()

        Try
            ds = objCust.GetCustomerByBetweenRouteNo(iFromRouteNo, iToRouteNo)

            Dim row As DataRow

            For Each row In ds.Tables(0).Rows
                ListBox1.Items.Add(row("CustNo") & vbTab & row("CustName"))
            Next

            'If there is not items in list
            If ListBox1.Items.Count = 0 Then
                btnSelect.Enabled = False
            Else
                btnSelect.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Could not load customer data!" & vbCrLf & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on both success and error; the rows already copied into ListBox1 are strings,
            ' so disposing the DataSet does not affect them.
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
        'Get Region List from Region table.
        Dim objRegion As New Region()
        Dim ds As New DataSet
        ds = objRegion.SelectRegionAll()

        Dim row As DataRow

        For Each row In ds.Tables("Region").Rows
            ListBox1.Items.Add(row("RegionCode") & vbTab & row("RegionDesc"))
        Next

        If ListBox1.Items.Count = 0 Then btnSelect.Enabled = False
    End Sub

    Private Sub LookArea(Optional ByVal iCriteria As String = "")
        Dim objArea As New Area()
        Dim ds As New DataSet
        ds = objArea.SelectAreaAll()

        Dim row As DataRow

        For Each row In ds.Tables("Area").Rows
            ListBox1.Items.Add(row("AreaCode") & vbTab & row("AreaDesc"))
        Next

        If ListBox1.Items.Count = 0 Then btnSelect.Enabled = False
    End Sub

    Private Sub ShowLookup()
        Dim s1$
        ListBox1.Items.Clear()

        ' Tag must be set before the form loads, because ToString is called on it. A Tag that
        ' matches no case leaves the list empty.
        s1 = Me.Tag.ToString
        '####################
        Select Case s1
            Case "CustomerStock"
                LookCustomerStock()
            Case "Class"
                LookClass()
            Case "Category"
                LookCategory(LookupFilterBy)
            Case "Product"
                LookProduct()
            Case "Company"
                LookCompany()
            Case "ShopType"
                ' The radios are only made visible here; Load hides them again each time the form
                ' loads.
                If CallBy = "DiscMaintain" Then
                    rdoBtnAll.Visible = True
                    rdoBtnNotSet.Visible = True
                    rdoBtnSet.Visible = True
                End If
                LookShopType()
            Case "Route"
                LookRoute()
            Case "RouteDownload"
                LookRouteDownload()
            Case "Van"
                LookVan(LookupFilterBy)
            Case "Sales"
                LookSales(LookupFilterBy)
            Case "Warehouse"
                LookWarehouse(LookupFilterBy)
            Case "Customer"
                If CallBy = "DiscMaintain" Then
                    rdoBtnAll.Visible = True
                    rdoBtnNotSet.Visible = True
                    rdoBtnSet.Visible = True
                End If
                LookCustomer(LookupFilterBy)
            Case "CustOut"
                XpCaption1.Text = "Lookup - Customer Outstanding"
                LookCustOut(LookupFilterBy, LookupFilterBy2)
            Case "CustomerByRoute"
                LookCustomerByRoute(LookupFilterBy, LookupFilterBy2)
            Case "Product Request"
                LookRequest(LookupFilterBy)
            Case "Product Refund"
                LookRefund(LookupFilterBy)
            Case "GroupDiscount"
                LookGroupDiscount()
            Case "GroupPrice"
                LookGroupPrice()
            Case "Supervisor"
                LookSupervisor()
            Case "SalesArea"
                LookSalesArea()
            Case "CustomerGroup"
                LookCustomerGroup()
            Case "TripGroup"
                LookTripGroup(LookupFilterBy)
            Case "Region"
                LookRegion()
            Case "Area"
                LookArea()
        End Select
        '####################

        ' The code is tried with its tab first, so "C01" selects "C01<Tab>..." over a "C010"
        ' item listed before it; FindString is a case-insensitive prefix match.
        Dim intFound As Integer = ListBox1.FindString(LookupFor & vbTab)
        If intFound = -1 Then
            intFound = ListBox1.FindString(LookupFor)
        End If
        ' FindString returns -1 when no line starts with LookupFor. Setting -1 clears the
        ' selection, and the next check then selects the first line.
        ListBox1.SelectedIndex = intFound

        ' The following Code is to set list box's selected index
        ' to first item if custom value is not in list.
        If ListBox1.SelectedIndex = -1 And ListBox1.Items.Count > 0 Then
            ListBox1.SelectedIndex = 0
        End If
    End Sub

    Private Sub frmLookup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Tag doubles as the caption text, so the "CustOut" case later replaces this caption with
        ' its own.
        XpCaption1.Text = " Lookup - " & Me.Tag

        ' Set Font type and size to all control in this form.
        Call Set_Language(Me)
        ' If this changes the check state, rdoBtnAll_CheckedChanged runs ShowLookup before the
        ' call below. Because ShowLookup clears the list first, the second run does not duplicate
        ' lines.
        rdoBtnAll.Checked = True
        rdoBtnAll.Visible = False
        rdoBtnNotSet.Visible = False
        rdoBtnSet.Visible = False


        ' The list is filled only after Set_Language, so the loaded lines use the fonts it sets.
        ShowLookup()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim tabPos As Short
        ' InStr is 1-based. For "C001" & vbTab & "Shop A" tabPos is 5, and Left takes tabPos - 1 =
        ' 4 characters. A line whose tab is first gives tabPos 1 and an empty code.
        tabPos = InStr(ListBox1.SelectedItem, vbTab, CompareMethod.Text)
        If tabPos < 1 Then
            ' Clearing DialogResult stops a button-driven close, so the caller never gets a result
            ' without a code.
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' The returned code is the text before the first tab, e.g. "C001" & vbTab & "Shop A" gives
        ' "C001". Every loader builds items this way. When nothing is selected no tab is found,
        ' and the form stays open.
        LookupSelected = Microsoft.VisualBasic.Left(ListBox1.SelectedItem, tabPos - 1)
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        If btnSelect.Enabled Then
            ' Double-click reuses the button handler so LookupSelected is filled the same way
            ' before the dialog closes.
            Call btnSelect_Click(Me, EventArgs.Empty)
            ' Setting OK closes the modal form and returns OK to the caller after LookupSelected
            ' has been filled above.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both on the radio that clears and on the one that sets. Acting only
    ''' when Checked is True means one reload per switch.
    ''' </summary>
    Private Sub rdoBtnAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBtnAll.CheckedChanged
        If rdoBtnAll.Checked Then
            ShowLookup()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as rdoBtnAll; ShowLookup rebuilds the list from Tag, and no loader here reads
    ''' which radio is set.
    ''' </summary>
    Private Sub rdoBtnNotSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBtnNotSet.CheckedChanged
        If rdoBtnNotSet.Checked Then
            ShowLookup()
        End If
    End Sub

    ''' <summary>
    ''' Only a newly checked button triggers the reload; the CheckedChanged raised when this radio
    ''' is cleared does nothing.
    ''' </summary>
    Private Sub rdoBtnSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBtnSet.CheckedChanged
        If rdoBtnSet.Checked Then
            ShowLookup()
        End If
    End Sub
End Class
