' Collects range filters for a master-data report and then loads, configures and previews that
' report; RptName picks the report ("Product" or "Customer") and must be set before the form
' loads, because Load reads it. For the customer report, Load fills the province combobox. Each
' province change reloads the amphur combobox into the same shared DataSet and clears the customer
' range. Each code text box resolves its code to a display name when Enter is pressed or focus
' leaves it, and clears a code whose name comes back empty; F2 or the matching button opens a
' lookup dialog instead. Preview and Print both go through PrintReport, which only sets a formula
' for a box that has text, and then sets the title, connection and preview.
Option Explicit On 

Imports System.Data.SqlClient
Imports QuaveLin.SysConf
Partial Public Class frmRptMaster
    ''' <summary>
    ''' Shared by LoadProvince and LoadAmphur: LoadProvince replaces it with a new DataSet holding
    ''' the "Province" table, and LoadAmphur adds or empties the "Amphur" table inside that same
    ''' DataSet, so both comboboxes stay bound to views of one DataSet.
    ''' </summary>
    Dim dsData As New DataSet
    ''' <summary>
    ''' Kept for the life of the form and reused by every print; PrintReport closes whatever report
    ''' it last loaded before it loads the next file.
    ''' </summary>
    Dim ReportObj As New ReportUtility
    ''' <summary>
    ''' Helper objects used only to turn an entered code into the name shown in the label beside its
    ''' text box.
    ''' </summary>
    Dim TripGroupObj As New TripGroup
    Dim ClassObj As New ProductClass
    Dim CategoryObj As New Category
    Dim ShopTypeObj As New ShopType
    Dim ProductObj As New Product
    Dim CustomerObj As New Customer
    Dim ProvinceObj As New Province
    Dim AmphurObj As New Amphur
    ''' <summary>
    ''' Binding the province DataSource during Load raises SelectedValueChanged; this stays False
    ''' until Load ends, so that startup binding neither clears the customer range nor queries
    ''' amphurs.
    ''' </summary>
    Dim Loaded_Form As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Holds the report selector read by Load and PrintReport; the values the code tests are
    ''' "Product" and "Customer".
    ''' </summary>
    Private _rptname As String

    ''' <summary>
    ''' Set this before showing the form, because the Load handler branches on it once and does not
    ''' run again when it changes later.
    ''' </summary>
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal Value As String)
            _rptname = Value
        End Set
    End Property

    ''' <summary>
    ''' Applies the language texts first and then prepares the controls for the chosen report. Only
    ''' "Customer" fills the province list, and for any other value the export checkbox is hidden.
    ''' </summary>
    Private Sub frmRptMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)
        Select Case _rptname
            Case "Customer"
                LoadProvince()
            Case Else
                chkCustomerForExport.Visible = False
        End Select

        ' Set last, so province change events raised during the binding above are ignored.
        Loaded_Form = True
    End Sub

    ''' <summary>
    ''' Asks the Province object to fill dsData and then binds the province combobox to the
    ''' "Province" table, using ProvDesc as the text and ProvCode as the value. On any error it
    ''' shows the message, and the combobox stays unbound.
    ''' </summary>
    Private Sub LoadProvince()
        Try
            ' A fresh DataSet drops any tables already held, including a previously loaded
            ' "Amphur" table.
            dsData = New DataSet
            ProvinceObj.Select_Province_Combobox_Select(dsData)
            With cboProvince
                ' DisplayMember and ValueMember are assigned before DataSource, so the list binds
                ' with these columns from the start.
                .DisplayMember = "ProvDesc"
                .ValueMember = "ProvCode"
                .DataSource = dsData.Tables("Province").DefaultView
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LoadProvince", _
           MessageBoxButtons.OK, MessageBoxIcon.Error, _
           MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the amphur list for the currently selected province. It is called from the province
    ''' change handler and reuses dsData rather than creating a new DataSet, so the province binding
    ''' is not disturbed.
    ''' </summary>
    Private Sub LoadAmphur()
        Try
            ' Tables("Amphur") returns Nothing until the first amphur load, so Clear throws on the
            ' first call; the empty Catch lets that first call go on. On later calls it empties
            ' the old amphur rows before the reload.
            Try
                dsData.Tables("Amphur").Clear()
            Catch ex As Exception
            End Try
            ' The first province entry gets no amphur query. For example, if a user picks a
            ' province and then goes back to index 0, the table was already emptied above, so the
            ' amphur combobox shows an empty list.
            If cboProvince.SelectedIndex = 0 Then
                Exit Sub
            End If
            ' The province's ProvCode (its ValueMember) is the key passed for the amphur query,
            ' and the rows land in the "Amphur" table of the same DataSet.
            AmphurObj.Select_Amphur_Combobox_Select(dsData, cboProvince.SelectedValue.ToString())
            With cboAmphur
                .DisplayMember = "AmphurDesc"
                .ValueMember = "AmphurCode"
                .DataSource = dsData.Tables("Amphur").DefaultView
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LoadAmphur", _
                  MessageBoxButtons.OK, MessageBoxIcon.Error, _
                  MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Preview and Print share PrintReport and differ only in the Boolean they pass.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Call PrintReport(True)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Call PrintReport(False)
    End Sub

    ''' <summary>
    ''' Runs in a fixed order: it closes the old report, loads the .rpt file for RptName, sets the
    ''' filter formulas and parameters for that report, and then sets the common title, the database
    ''' connection and the preview. The title and connection steps run after the Select for every
    ''' RptName.
    ''' </summary>
    Private Sub PrintReport(ByVal Preview As Boolean)
        ' Closing first releases the previously loaded report before Load opens another file on
        ' the same document object.
        ReportObj.Report.Close()
        Dim value1 As String
        Dim value2 As String
        ' Only "Product" and "Customer" load a file here; for any other RptName no report is
        ' loaded in this call before the common steps below.
        Select Case RptName
            Case "Product"
                ReportObj.Report.Load(Application.StartupPath & "\Report\MasterProduct.rpt")
                ' Each range formula is set only when its box has text, so an empty box leaves
                ' that formula as it is stored in the .rpt file. For example, From Class "A" with
                ' To Class empty sets only fmlFromClass. Each value passes through CSQ before it
                ' becomes the formula text.
                If txtFromClass.Text <> "" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlFromClass").Text = CSQ(txtFromClass.Text)
                End If
                If txtToClass.Text <> "" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlToClass").Text = CSQ(txtToClass.Text)
                End If
                If txtFromCate.Text <> "" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlFromCategory").Text = CSQ(txtFromCate.Text)
                End If
                If txtToCate.Text <> "" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlToCategory").Text = CSQ(txtToCate.Text)
                End If
                If txtFromItemCode.Text <> "" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlFromItem").Text = CSQ(txtFromItemCode.Text)
                End If
                If txtToItemCode.Text <> "" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlToItem").Text = CSQ(txtToItemCode.Text)
                End If
            ' Loads the export layout or the normal layout, depending on the checkbox; the
            ' checkbox is visible only when the form was loaded for "Customer".
            Case "Customer"
                If Me.chkCustomerForExport.Checked = True Then
                    ReportObj.Report.Load(Application.StartupPath & "\Report\MasterCustomer_Forexport.rpt")
                Else
                    ReportObj.Report.Load(Application.StartupPath & "\Report\MasterCustomer.rpt")
                End If
                ' Reads two system configuration values that are later passed as report
                ' parameters; a failure is shown in a message box and the print goes on.
                Try
                    value1 = SysConfObj.Get_SystemConfig_Value1("Use_Print_Amphur_Province")      '29-04-2011
                    value2 = SysConfObj.Get_SystemConfig_Value1("Use_PrintPrefixAddress")
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                ' Group, shop type and customer ranges follow the same rule as the product ranges,
                ' and a blank bound leaves the stored formula in place.
                If txtFromGroupCode.Text <> "" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlFromGroupCode").Text = CSQ(txtFromGroupCode.Text)
                End If
                If txtToGroupCode.Text <> "" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlToGroupCode").Text = CSQ(txtToGroupCode.Text)
                End If
                If txtFromShopType.Text <> "" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlFromShopType").Text = CSQ(txtFromShopType.Text)
                End If
                If txtToShopType.Text <> "" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlToShopType").Text = CSQ(txtToShopType.Text)
                End If
                ' The province filter is applied only when a real province is picked: not the
                ' first list entry, and not the " #0Select" value.
                If cboProvince.SelectedIndex <> 0 And cboProvince.SelectedValue <> " #0Select" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlProvince").Text = CSQ(cboProvince.SelectedValue)
                End If
                ' Uses > 0, so the first amphur entry gets no filter, and neither does index -1,
                ' which a combobox reports when its list is empty or nothing is selected.
                If cboAmphur.SelectedIndex > 0 Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlAmphur").Text = CSQ(cboAmphur.SelectedValue)
                End If
                If txtFromCustNo.Text <> "" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlFromCustomer").Text = CSQ(txtFromCustNo.Text)
                End If
                If txtToCustNo.Text <> "" Then
                    ReportObj.Report.DataDefinition.FormulaFields("fmlToCustomer").Text = CSQ(txtToCustNo.Text)
                End If
                ' Both parameters are set for the customer report only, after its formulas, with
                ' the two configuration values read above.
                ReportObj.Report.SetParameterValue("Pnt_Mid", value1)
                ReportObj.Report.SetParameterValue("Pnt_Full", value2)
        End Select
        ' The title comes from the report-name control and is written into the GetTitle formula of
        ' whichever report was loaded.
        ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(xpcReportName.Text)
        ' The connection is applied after every formula and parameter and right before the
        ' preview; the same database-name value is passed as both of the first two arguments.
        ReportObj.SetConnection(Use_ReportDatabaseName, Use_ReportDatabaseName, DB_UID, DB_PWD)
        ReportObj.PreviewReport()
    End Sub

    ''' <summary>
    ''' Opens the generic lookup with Tag "Class", seeded with the current text. On OK it copies the
    ''' selection, shows its class name and tabs on, or returns focus here if the selection is
    ''' empty. On Cancel, focus moves to the To Class box. The dialog is disposed explicitly,
    ''' because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub btnFromClassLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromClassLookup.Click
        Dim frmLu As New frmLookup
        frmLu.Tag = "Class"
        frmLu.LookupFor = txtFromClass.Text
        If frmLu.ShowDialog = DialogResult.OK Then
            txtFromClass.Text = frmLu.LookupSelected
            If txtFromClass.TextLength > 0 Then
                lbFromClassName.Text = ClassObj.GetClassName(txtFromClass.Text)
                SendKeys.Send("{TAB}")
            Else
                txtFromClass.Focus()
            End If
        Else
            txtToClass.Focus()
        End If
        frmLu.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow for the To Class box; on Cancel focus stays on this box.
    ''' </summary>
    Private Sub btnToClassLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToClassLookup.Click
        Dim frmLu As New frmLookup
        frmLu.Tag = "Class"
        frmLu.LookupFor = txtToClass.Text
        If frmLu.ShowDialog = DialogResult.OK Then
            txtToClass.Text = frmLu.LookupSelected
            If txtToClass.TextLength > 0 Then
                lbToClassName.Text = ClassObj.GetClassName(txtToClass.Text)
                SendKeys.Send("{TAB}")
            Else
                txtToClass.Focus()
            End If
        Else
            txtToClass.Focus()
        End If
        frmLu.Dispose()
    End Sub

    ''' <summary>
    ''' Category version of the class lookup; on Cancel focus moves to the To Category box.
    ''' </summary>
    Private Sub btnFromCateLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromCateLookup.Click
        Dim frmLu As New frmLookup
        frmLu.Tag = "Category"
        frmLu.LookupFor = txtFromCate.Text
        If frmLu.ShowDialog = DialogResult.OK Then
            txtFromCate.Text = frmLu.LookupSelected
            If txtFromCate.TextLength > 0 Then
                lbFromCateName.Text = CategoryObj.GetCategoryNameByCategory(txtFromCate.Text)
                SendKeys.Send("{TAB}")
            Else
                txtFromCate.Focus()
            End If
        Else
            txtToCate.Focus()
        End If
        frmLu.Dispose()
    End Sub

    ''' <summary>
    ''' Category lookup for the upper bound; every path that does not tab away returns focus to this
    ''' box.
    ''' </summary>
    Private Sub btnToCateLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToCateLookup.Click
        Dim frmLu As New frmLookup
        frmLu.Tag = "Category"
        frmLu.LookupFor = txtToCate.Text
        If frmLu.ShowDialog = DialogResult.OK Then
            txtToCate.Text = frmLu.LookupSelected
            If txtToCate.TextLength > 0 Then
                lbToCateName.Text = CategoryObj.GetCategoryNameByCategory(txtToCate.Text)
                SendKeys.Send("{TAB}")
            Else
                txtToCate.Focus()
            End If
        Else
            txtToCate.Focus()
        End If
        frmLu.Dispose()
    End Sub

    ''' <summary>
    ''' Shop type lookup for the lower bound; both the Cancel and empty-selection paths keep focus
    ''' on this box.
    ''' </summary>
    Private Sub btnFromShopTypeLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromShopTypeLookup.Click
        Dim frmLu As New frmLookup
        frmLu.Tag = "ShopType"
        frmLu.LookupFor = txtFromShopType.Text
        If frmLu.ShowDialog = DialogResult.OK Then
            txtFromShopType.Text = frmLu.LookupSelected
            If txtFromShopType.TextLength > 0 Then
                lbFromShopTypeDesc.Text = ShopTypeObj.GetShopTypeName(txtFromShopType.Text)
                SendKeys.Send("{TAB}")
            Else
                txtFromShopType.Focus()
            End If
        Else
            txtFromShopType.Focus()
        End If
        frmLu.Dispose()
    End Sub

    ''' <summary>
    ''' Shop type lookup for the upper bound, following the same flow as the lower bound.
    ''' </summary>
    Private Sub btnToShopTypeLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToShopTypeLookup.Click
        Dim frmLu As New frmLookup
        frmLu.Tag = "ShopType"
        frmLu.LookupFor = txtToShopType.Text
        If frmLu.ShowDialog = DialogResult.OK Then
            txtToShopType.Text = frmLu.LookupSelected
            If txtToShopType.TextLength > 0 Then
                lbToShopTypeDesc.Text = ShopTypeObj.GetShopTypeName(txtToShopType.Text)
                SendKeys.Send("{TAB}")
            Else
                txtToShopType.Focus()
            End If
        Else
            txtToShopType.Focus()
        End If
        frmLu.Dispose()
    End Sub

    ''' <summary>
    ''' Uses the product-specific lookup dialog. After OK it always sends TAB, even when the
    ''' selection is empty, and the name label is then left unchanged. On Cancel no focus change is
    ''' made.
    ''' </summary>
    Private Sub btnFromItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromItemLookup.Click
        Dim frmLu As New frmLookupProduct
        frmLu.Tag = "Product"
        frmLu.LookupFor = txtFromItemCode.Text
        If frmLu.ShowDialog = DialogResult.OK Then
            txtFromItemCode.Text = frmLu.LookupSelected
            If txtFromItemCode.TextLength > 0 Then
                lbFromItemDesc.Text = ProductObj.GetProductName(txtFromItemCode.Text)
            End If
            SendKeys.Send("{TAB}")
        End If
        frmLu.Dispose()
    End Sub

    ''' <summary>
    ''' Product lookup for the upper bound, with the same always-tab behaviour after OK.
    ''' </summary>
    Private Sub btnToItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToItemLookup.Click
        Dim frmLu As New frmLookupProduct
        frmLu.Tag = "Product"
        frmLu.LookupFor = txtToItemCode.Text
        If frmLu.ShowDialog = DialogResult.OK Then
            txtToItemCode.Text = frmLu.LookupSelected
            If txtToItemCode.TextLength > 0 Then
                lbToItemDesc.Text = ProductObj.GetProductName(txtToItemCode.Text)
            End If
            SendKeys.Send("{TAB}")
        End If
        frmLu.Dispose()
    End Sub

    ''' <summary>
    ''' The customer lookup is built with the current group and shop type ranges and the selected
    ''' province and amphur values, so it receives whatever filters the form holds at the moment the
    ''' button is pressed.
    ''' </summary>
    Private Sub btnFromCustLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromCustLookup.Click
        '13-03-2013 Add Province
        Dim frmLu As New frmLookup_Customer(txtFromGroupCode.Text, txtToGroupCode.Text, txtFromShopType.Text, txtToShopType.Text, CStr(cboProvince.SelectedValue), CStr(cboAmphur.SelectedValue))
        frmLu.Tag = "Customer"
        frmLu.LookupFor = txtFromCustNo.Text
        If frmLu.ShowDialog = DialogResult.OK Then
            txtFromCustNo.Text = frmLu.LookupSelected
            If txtFromCustNo.TextLength > 0 Then
                lbFromCustName.Text = CustomerObj.GetCustomerName(txtFromCustNo.Text)
                SendKeys.Send("{TAB}")
            Else
                txtFromCustNo.Focus()
            End If
        Else
            txtFromCustNo.Focus()
        End If
        frmLu.Dispose()
    End Sub

    ''' <summary>
    ''' Same as the From customer lookup, but fills the upper customer bound.
    ''' </summary>
    Private Sub btnToCustLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToCustLookup.Click
        '13-03-2013 Add Province
        Dim frmLu As New frmLookup_Customer(txtFromGroupCode.Text, txtToGroupCode.Text, txtFromShopType.Text, txtToShopType.Text, CStr(cboProvince.SelectedValue), CStr(cboAmphur.SelectedValue))
        frmLu.Tag = "Customer"
        frmLu.LookupFor = txtToCustNo.Text
        If frmLu.ShowDialog = DialogResult.OK Then
            txtToCustNo.Text = frmLu.LookupSelected
            If txtToCustNo.TextLength > 0 Then
                lbToCustName.Text = CustomerObj.GetCustomerName(txtToCustNo.Text)
                SendKeys.Send("{TAB}")
            Else
                txtToCustNo.Focus()
            End If
        Else
            txtToCustNo.Focus()
        End If
        frmLu.Dispose()
    End Sub

    ''' <summary>
    ''' On Enter, a non-empty code is resolved to its name. An empty name clears the code and keeps
    ''' focus here, and a found name tabs to the next control; an empty box just clears its label.
    ''' F2 clicks the lookup button, so keyboard and mouse share one path.
    ''' </summary>
    Private Sub txtFromClass_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFromClass.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtFromClass.TextLength > 0 Then
                    lbFromClassName.Text = ClassObj.GetClassName(txtFromClass.Text)
                    If lbFromClassName.Text = "" Then
                        txtFromClass.Text = ""
                    Else
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    txtFromClass.Text = ""
                    lbFromClassName.Text = ""
                End If
            Case Keys.F2
                btnFromClassLookup.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Enter/F2 handling for the upper class bound, with the same validation rule.
    ''' </summary>
    Private Sub txtToClass_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtToClass.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtToClass.TextLength > 0 Then
                    lbToClassName.Text = ClassObj.GetClassName(txtToClass.Text)
                    If lbToClassName.Text = "" Then
                        txtToClass.Text = ""
                    Else
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    txtToClass.Text = ""
                    lbToClassName.Text = ""
                End If
            Case Keys.F2
                btnToClassLookup.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Enter/F2 handling for the lower category bound; an unknown category code is cleared.
    ''' </summary>
    Private Sub txtFromCate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFromCate.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtFromCate.TextLength > 0 Then
                    lbFromCateName.Text = CategoryObj.GetCategoryNameByCategory(txtFromCate.Text)
                    If lbFromCateName.Text = "" Then
                        txtFromCate.Text = ""
                    Else
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    txtFromCate.Text = ""
                    lbFromCateName.Text = ""
                End If
            Case Keys.F2
                btnFromCateLookup.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Enter/F2 handling for the upper category bound.
    ''' </summary>
    Private Sub txtToCate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtToCate.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtToCate.TextLength > 0 Then
                    lbToCateName.Text = CategoryObj.GetCategoryNameByCategory(txtToCate.Text)
                    If lbToCateName.Text = "" Then
                        txtToCate.Text = ""
                    Else
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    txtToCate.Text = ""
                    lbToCateName.Text = ""
                End If
            Case Keys.F2
                btnToCateLookup.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Enter validation for the product code; F2 opens the product lookup, which always tabs on
    ''' after OK.
    ''' </summary>
    Private Sub txtFromItemCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFromItemCode.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtFromItemCode.TextLength > 0 Then
                    lbFromItemDesc.Text = ProductObj.GetProductName(txtFromItemCode.Text)
                    If lbFromItemDesc.Text = "" Then
                        txtFromItemCode.Text = ""
                    Else
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    txtFromItemCode.Text = ""
                    lbFromItemDesc.Text = ""
                End If
            Case Keys.F2
                btnFromItemLookup.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Enter/F2 handling for the upper product bound.
    ''' </summary>
    Private Sub txtToItemCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtToItemCode.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtToItemCode.TextLength > 0 Then
                    lbToItemDesc.Text = ProductObj.GetProductName(txtToItemCode.Text)
                    If lbToItemDesc.Text = "" Then
                        txtToItemCode.Text = ""
                    Else
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    txtToItemCode.Text = ""
                    lbToItemDesc.Text = ""
                End If
            Case Keys.F2
                btnToItemLookup.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Group codes are resolved through TripGroup; F2 opens the trip group lookup button, not the
    ''' generic lookup.
    ''' </summary>
    Private Sub txtFromGroupCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFromGroupCode.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtFromGroupCode.TextLength > 0 Then
                    lbFromGroupName.Text = TripGroupObj.GetGroupName(txtFromGroupCode.Text)
                    If lbFromGroupName.Text = "" Then
                        txtFromGroupCode.Text = ""
                    Else
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    txtFromGroupCode.Text = ""
                    lbFromGroupName.Text = ""
                End If
            Case Keys.F2
                btnLookupFromGroup.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Enter/F2 handling for the upper group bound.
    ''' </summary>
    Private Sub txtToGroupCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtToGroupCode.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtToGroupCode.TextLength > 0 Then
                    lbToGroupName.Text = TripGroupObj.GetGroupName(txtToGroupCode.Text)
                    If lbToGroupName.Text = "" Then
                        txtToGroupCode.Text = ""
                    Else
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    txtToGroupCode.Text = ""
                    lbToGroupName.Text = ""
                End If
            Case Keys.F2
                btnLookupToGroup.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Enter/F2 handling for the lower shop type bound.
    ''' </summary>
    Private Sub txtFromShopType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFromShopType.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtFromShopType.TextLength > 0 Then
                    lbFromShopTypeDesc.Text = ShopTypeObj.GetShopTypeName(txtFromShopType.Text)
                    If lbFromShopTypeDesc.Text = "" Then
                        txtFromShopType.Text = ""
                    Else
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    txtFromShopType.Text = ""
                    lbFromShopTypeDesc.Text = ""
                End If
            Case Keys.F2
                btnFromShopTypeLookup.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Enter/F2 handling for the upper shop type bound.
    ''' </summary>
    Private Sub txtToShopType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtToShopType.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtToShopType.TextLength > 0 Then
                    lbToShopTypeDesc.Text = ShopTypeObj.GetShopTypeName(txtToShopType.Text)
                    If lbToShopTypeDesc.Text = "" Then
                        txtToShopType.Text = ""
                    Else
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    txtToShopType.Text = ""
                    lbToShopTypeDesc.Text = ""
                End If
            Case Keys.F2
                btnToShopTypeLookup.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Customer codes are resolved by name, like the others; F2 opens the customer lookup with the
    ''' current filters.
    ''' </summary>
    Private Sub txtFromCustNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFromCustNo.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtFromCustNo.TextLength > 0 Then
                    lbFromCustName.Text = CustomerObj.GetCustomerName(txtFromCustNo.Text)
                    If lbFromCustName.Text = "" Then
                        txtFromCustNo.Text = ""
                    Else
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    txtFromCustNo.Text = ""
                    lbFromCustName.Text = ""
                End If
            Case Keys.F2
                btnFromCustLookup.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Enter/F2 handling for the upper customer bound.
    ''' </summary>
    Private Sub txtToCustNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtToCustNo.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtToCustNo.TextLength > 0 Then
                    lbToCustName.Text = CustomerObj.GetCustomerName(txtToCustNo.Text)
                    If lbToCustName.Text = "" Then
                        txtToCustNo.Text = ""
                    Else
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    txtToCustNo.Text = ""
                    lbToCustName.Text = ""
                End If
            Case Keys.F2
                btnToCustLookup.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Does nothing until Load has finished. After that, a province change empties both customer
    ''' bounds, because those were chosen under the previous filters, and then rebuilds the amphur
    ''' list for the new province.
    ''' </summary>
    Private Sub cboProvince_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProvince.SelectedValueChanged
        If Loaded_Form Then
            txtFromCustNo.Text = "" '20-03-2013
            txtToCustNo.Text = "" '20-03-2013
            LoadAmphur()
        End If
    End Sub

    ''' <summary>
    ''' The trip group dialog returns its choice through GroupCode and gets no Tag or seed text.
    ''' After OK it always sends TAB, even when the code is empty.
    ''' </summary>
    Private Sub btnLookupFromGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupFromGroup.Click
        Dim frmGr As New frmLookupTripGroup
        If frmGr.ShowDialog = DialogResult.OK Then
            txtFromGroupCode.Text = frmGr.GroupCode
            If txtFromGroupCode.TextLength > 0 Then
                lbFromGroupName.Text = TripGroupObj.GetGroupName(txtFromGroupCode.Text)
            End If
            SendKeys.Send("{TAB}")
        End If
        frmGr.Dispose()
    End Sub

    ''' <summary>
    ''' Trip group lookup for the upper group bound, with the same always-tab behaviour.
    ''' </summary>
    Private Sub btnLookupToGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupToGroup.Click
        Dim frmGr As New frmLookupTripGroup
        If frmGr.ShowDialog = DialogResult.OK Then
            txtToGroupCode.Text = frmGr.GroupCode
            If txtToGroupCode.TextLength > 0 Then
                lbToGroupName.Text = TripGroupObj.GetGroupName(txtToGroupCode.Text)
            End If
            SendKeys.Send("{TAB}")
        End If
        frmGr.Dispose()
    End Sub

    Private Sub cboProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProvince.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Repeats the Enter validation, without tabbing, when focus leaves, so a code left by mouse or
    ''' Tab is still checked. An Enter that succeeds sends TAB, which raises this handler as well,
    ''' so the name is looked up twice.
    ''' </summary>
    Private Sub txtFromClass_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFromClass.LostFocus
        If txtFromClass.TextLength > 0 Then
            lbFromClassName.Text = ClassObj.GetClassName(txtFromClass.Text)
            If lbFromClassName.Text = "" Then
                txtFromClass.Text = ""
            End If
        Else
            txtFromClass.Text = ""
            lbFromClassName.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Focus-leave validation for the upper class bound.
    ''' </summary>
    Private Sub txtToClass_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToClass.LostFocus
        If txtToClass.TextLength > 0 Then
            lbToClassName.Text = ClassObj.GetClassName(txtToClass.Text)
            If lbToClassName.Text = "" Then
                txtToClass.Text = ""
            End If
        Else
            txtToClass.Text = ""
            lbToClassName.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Focus-leave validation for the lower category bound.
    ''' </summary>
    Private Sub txtFromCate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFromCate.LostFocus
        If txtFromCate.TextLength > 0 Then
            lbFromCateName.Text = CategoryObj.GetCategoryNameByCategory(txtFromCate.Text)
            If lbFromCateName.Text = "" Then
                txtFromCate.Text = ""
            End If
        Else
            txtFromCate.Text = ""
            lbFromCateName.Text = ""
        End If
    End Sub

    Private Sub txtFromCate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFromCate.TextChanged

    End Sub

    ''' <summary>
    ''' Focus-leave validation for the upper category bound.
    ''' </summary>
    Private Sub txtToCate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToCate.LostFocus
        If txtToCate.TextLength > 0 Then
            lbToCateName.Text = CategoryObj.GetCategoryNameByCategory(txtToCate.Text)
            If lbToCateName.Text = "" Then
                txtToCate.Text = ""
            End If
        Else
            txtToCate.Text = ""
            lbToCateName.Text = ""
        End If
    End Sub

    Private Sub txtToCate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtToCate.TextChanged

    End Sub

    ''' <summary>
    ''' Focus-leave validation for the lower product bound; this also runs after the product lookup
    ''' tabs away.
    ''' </summary>
    Private Sub txtFromItemCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFromItemCode.LostFocus
        If txtFromItemCode.TextLength > 0 Then
            lbFromItemDesc.Text = ProductObj.GetProductName(txtFromItemCode.Text)
            If lbFromItemDesc.Text = "" Then
                txtFromItemCode.Text = ""
            End If
        Else
            txtFromItemCode.Text = ""
            lbFromItemDesc.Text = ""
        End If
    End Sub

    Private Sub txtFromItemCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFromItemCode.TextChanged

    End Sub

    ''' <summary>
    ''' Focus-leave validation for the upper product bound.
    ''' </summary>
    Private Sub txtToItemCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToItemCode.LostFocus
        If txtToItemCode.TextLength > 0 Then
            lbToItemDesc.Text = ProductObj.GetProductName(txtToItemCode.Text)
            If lbToItemDesc.Text = "" Then
                txtToItemCode.Text = ""
            End If
        Else
            txtToItemCode.Text = ""
            lbToItemDesc.Text = ""
        End If
    End Sub

    Private Sub txtToItemCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtToItemCode.TextChanged

    End Sub

    ''' <summary>
    ''' Focus-leave validation for the lower group bound, resolved through TripGroup.
    ''' </summary>
    Private Sub txtFromGroupCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFromGroupCode.LostFocus
        If txtFromGroupCode.TextLength > 0 Then
            lbFromGroupName.Text = TripGroupObj.GetGroupName(txtFromGroupCode.Text)
            If lbFromGroupName.Text = "" Then
                txtFromGroupCode.Text = ""
            End If
        Else
            txtFromGroupCode.Text = ""
            lbFromGroupName.Text = ""
        End If
    End Sub

    Private Sub txtFromGroupCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFromGroupCode.TextChanged

    End Sub

    ''' <summary>
    ''' Focus-leave validation for the upper group bound.
    ''' </summary>
    Private Sub txtToGroupCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToGroupCode.LostFocus
        If txtToGroupCode.TextLength > 0 Then
            lbToGroupName.Text = TripGroupObj.GetGroupName(txtToGroupCode.Text)
            If lbToGroupName.Text = "" Then
                txtToGroupCode.Text = ""
            End If
        Else
            txtToGroupCode.Text = ""
            lbToGroupName.Text = ""
        End If
    End Sub

    Private Sub txtToGroupCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtToGroupCode.TextChanged

    End Sub

    ''' <summary>
    ''' Focus-leave validation for the lower shop type bound.
    ''' </summary>
    Private Sub txtFromShopType_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFromShopType.LostFocus
        If txtFromShopType.TextLength > 0 Then
            lbFromShopTypeDesc.Text = ShopTypeObj.GetShopTypeName(txtFromShopType.Text)
            If lbFromShopTypeDesc.Text = "" Then
                txtFromShopType.Text = ""
            End If
        Else
            txtFromShopType.Text = ""
            lbFromShopTypeDesc.Text = ""
        End If
    End Sub

    Private Sub txtFromShopType_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFromShopType.TextChanged

    End Sub

    ''' <summary>
    ''' Focus-leave validation for the lower customer bound; an unknown customer code is cleared.
    ''' </summary>
    Private Sub txtFromCustNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFromCustNo.LostFocus
        If txtFromCustNo.TextLength > 0 Then
            lbFromCustName.Text = CustomerObj.GetCustomerName(txtFromCustNo.Text)
            If lbFromCustName.Text = "" Then
                txtFromCustNo.Text = ""
            End If
        Else
            txtFromCustNo.Text = ""
            lbFromCustName.Text = ""
        End If
    End Sub

    Private Sub txtFromCustNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFromCustNo.TextChanged

    End Sub

    ''' <summary>
    ''' Focus-leave validation for the upper customer bound.
    ''' </summary>
    Private Sub txtToCustNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToCustNo.LostFocus
        If txtToCustNo.TextLength > 0 Then
            lbToCustName.Text = CustomerObj.GetCustomerName(txtToCustNo.Text)
            If lbToCustName.Text = "" Then
                txtToCustNo.Text = ""
            End If
        Else
            txtToCustNo.Text = ""
            lbToCustName.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Focus-leave validation for the upper shop type bound.
    ''' </summary>
    Private Sub txtToShopType_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToShopType.LostFocus
        If txtToShopType.TextLength > 0 Then
            lbToShopTypeDesc.Text = ShopTypeObj.GetShopTypeName(txtToShopType.Text)
            If lbToShopTypeDesc.Text = "" Then
                txtToShopType.Text = ""
            End If
        Else
            txtToShopType.Text = ""
            lbToShopTypeDesc.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Any amphur change empties both customer bounds. This handler has no Loaded_Form check, so it
    ''' also fires when LoadAmphur rebinds the list after a province change.
    ''' </summary>
    Private Sub cboAmphur_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAmphur.SelectedValueChanged
        txtFromCustNo.Text = ""
        txtToCustNo.Text = ""
    End Sub

    Private Sub PanelButton_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelButton.Paint

    End Sub
End Class
