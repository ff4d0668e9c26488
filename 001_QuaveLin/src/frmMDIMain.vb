Imports QuaveLin.LoginAndOptionClass
Imports System.Threading
Imports QuaveLin.BraviVanUpdateManager
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMDIMain
    Inherits System.Windows.Forms.Form

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Screen_Report_Click matches this item and the four after it by comparing the item's Name
    ''' property with string literals such as "menuReport72H". Renaming one of these fields
    ''' therefore means changing both the Handles clause and the matching Case string, or the click
    ''' reaches the handler and no screen opens.
    ''' </summary>
    Friend WithEvents menuReport72H As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReport72I As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReport72J As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReport72K As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReport72L As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Screen_ImportExport_Click opens a frmExportGB for this item with task ID "8A". The same form
    ''' type also opens for menuGBExport with task ID "8D", so the task ID passed in is the only
    ''' thing this file gives the form to tell the two uses apart.
    ''' </summary>
    Friend WithEvents ExcelPivotExportTransactionDatapivotMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Z2SummaryTransferAndCollectionMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This item opens frmRptSale_New with RptName "SALES_TAX_FULL". That is the third report name
    ''' that form receives from the sales tax menus, beside "SALES_TAX" for the K1 item and
    ''' "Purchase_TAX" for the K2 item.
    ''' </summary>
    Friend WithEvents menu7K3SalesTaxReportPCG As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Screen_Transaction_Click opens the dedicated frmGPSApproved screen for this item with task
    ''' ID "58". The report item menu7LGPSApprovedReport instead opens the generic frmReport with
    ''' RptName "GPS Approved".
    ''' </summary>
    Friend WithEvents menuGPSApproved As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' In Screen_ImportExport_Click this item opens frmInterface_MAC5, passing _GroupID and task ID
    ''' "8B" both to the form and to Show_MDIChild.
    ''' </summary>
    Friend WithEvents menuExportMAC5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menu7LGPSApprovedReport As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' StockDocument_Click handles this item with CreateAndShowVanStockEntryForm("CreateInvoice",
    ''' "35", ...) and then sets the tool strip for task "35". The toolbar then acts on the screen
    ''' through the "frmCreateInvoice" cases of the tool button handlers.
    ''' </summary>
    Friend WithEvents menuCreateInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MExchangeReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' M1 opens frmReportExchange with ReportName "EXCHANGE_BY_SALES", the same form and name
    ''' childmenuExchangeReport uses. The two menus differ only in task ID and caption. M2 and M3
    ''' open other report forms with their own EXCHANGE_ report names.
    ''' </summary>
    Friend WithEvents M1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This identifier contains Thai characters, as do several comments below. The file must be
    ''' saved in an encoding that keeps them, or the name breaks and every Handles clause that
    ''' refers to it stops compiling.
    ''' </summary>
    Friend WithEvents NรายงานการขายStockประจำวนToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Screen_ImportExport_Click opens frmExport_To_TL for this item with task ID "8C". The
    ''' neighbouring menuGBExport opens frmExportGB with "8D".
    ''' </summary>
    Friend WithEvents menuGBExportToTL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGBExport As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This item opens frmReportByMonthBranch with RptName "72M" but passes task ID "72N" to
    ''' Show_MDIChild. Report name and task ID are separate values here, so changing one does not
    ''' change the other.
    ''' </summary>
    Friend WithEvents menuReport72M As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EInterfaceDataWithDRAROLIXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' One of three transport items that open different screens. This one goes through
    ''' StockDocument_Click as key "CreateTransport" with task "36". menu1KTransport opens the
    ''' master-data screen kept in FormEntryTransport, and menuReportTransport opens a monthly
    ''' report.
    ''' </summary>
    Friend WithEvents menuMaintainTransport As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Like the other unqualified declarations, this and the separator and menu item that follow
    ''' depend on the project-level import of System.Windows.Forms.
    ''' </summary>
    Friend WithEvents menu1KTransport As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    ''' <summary>
    ''' Opens frmReportTransportSummary_Month with RptName "7O2" and task ID "7O".
    ''' </summary>
    Friend WithEvents menuReportTransport As ToolStripMenuItem
    ''' <summary>
    ''' StockDocument_Click handles this item with key "CreatePayment" and task "37". Afterwards the
    ''' New, Save and Search tool buttons reach the screen through its "frmCreatePayment" cases;
    ''' Delete and Print have no case for it.
    ''' </summary>
    Friend WithEvents menuCreatePayment As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Opens frmRptCollect_Pellavo with RptName "757" and task "757". Six collection menus share
    ''' that form and differ only in RptName and task ID.
    ''' </summary>
    Friend WithEvents menuCollectionByDateByInvoice As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Each field holds one reference, so this class can track at most one instance of each of
    ''' these forms. Closing a form does not clear its field. The object stays referenced, already
    ''' disposed, until code here assigns the field again, so reuse has to check both Is Nothing and
    ''' IsDisposed.
    ''' </summary>
    Dim FormGroupAccount As frmGroupAccount 'Protect multiple instance ของ Account
    ''' <summary>
    ''' Filled in Screen_SystemSetting_Click with GroupID set from _GroupID. The group-account
    ''' screen kept in the field above gets the same value through a property named LoginGroupID
    ''' instead.
    ''' </summary>
    Dim FormUserAccount As frmUserAccount 'Protect multiple instance ของ Account

    Dim FormMelveRo As frmMelveRoVisible
    Dim FormLANREROSystemConfig As frmLANREROSystemConfig
    ''' <summary>
    ''' Show_ListView assigns a new frmListView here on every call. After a second list is opened,
    ''' this field refers only to the newest one, and earlier lists are reached only through
    ''' MdiChildren.
    ''' </summary>
    Dim FormView As frmListView
    ''' <summary>
    ''' Screen_Inventory_Click reuses this instance until it is disposed. The only tool button with
    ''' a case for it is Search, which calls Search_Stock.
    ''' </summary>
    Dim FormStockWH As frmListStockOnWarehouse

    ''' <summary>
    ''' The same single-instance rule applies to each document form below: one field per form type
    ''' and at most one tracked instance at a time.
    ''' </summary>
    Dim FormGoodsReceivedSupplier As frmGoodsReceivedSupplier 'ใบรับของเข้าคลังสินค้ากลาง
    Dim FormGoodsReturnSupplier As frmGoodsReturnSupplier 'ใบคืนสินค้าให้ Supplier
    Dim FormTransferToVan As frmTransferToVan 'ใบโอนสินค้าไปแวน (Loading)
    Dim FormReturnFromVan As frmReturnFromVan 'ใบรับคืนสินค้าจากแวน (Unloading)
    Dim FormTransferBetweenVan As frmTransferBetweenVan 'ใบโอนสินค้าระหว่างสาขา
    Dim FormAdjustStock As frmAdjustStock 'ใบปรับปรุงสต็อก
    Dim FormAdjustStockWarehouse As frmAdjustStockWarehouse 'ใบปรับปรุงสต็อก  in Warehouse
    Dim FormCreateFromOrderBooking As frmCreateFromOrderBooking 'สร้างเอกสารขายจากใบจองสินค้า
    Dim FormCreateFromCN As frmCreateFromCN
    Dim FormCreateIR As frmCreateIR
    Dim FormPurchaseOrder As frmPurchaseOrder
    Dim FormCreateInvoice As frmCreateInvoice
    Dim FormTransportList As frmTransportList
    Dim FormCreatePayment As frmCreatePayment
    Dim FormTripSchedule As frmMaintainTripScheduleNew 'ตารางการวิ่งรถส่งของประจำวัน
    ''' <summary>
    ''' Reused by the menuRewardProm case. The New, Save and Delete buttons reach it through the
    ''' Name "frmRewardPromotion" and call New_RewardPromotion, Save_Reward and Delete_Reward.
    ''' </summary>
    Dim FormRewardProm As frmRewardPromotion 'โปรโมชั่นแบบแลกรางวัล
    ''' <summary>
    ''' Created on demand by the menuDiscountSetting case, which the side bar's cmdDiscountMaintain
    ''' also reaches, so both entry points share this one instance.
    ''' </summary>
    Dim FormDiscMaintain As frmBillDiscountMaintain
    ''' <summary>
    ''' Shared by menuSalesTarget and the side bar's cmdSalesTarget. The New, Save, Delete and
    ''' Search buttons call NewTarget, SaveTarget, DeleteTarget and LookupTarget on it.
    ''' </summary>
    Dim FormSalesTarget As frmTarget
    ''' <summary>
    ''' Reused by menuGroupPriceList. Its tool button support is New (CreateNewGroup), Save
    ''' (SavePriceList) and Print (PrintPriceList), with no Delete or Search case.
    ''' </summary>
    Dim FormGroupPriceList As frmGroupPriceList
    ''' <summary>
    ''' Shared by menuCreateMessage and the side bar's cmdCreateMessage. Only the Save and Delete
    ''' buttons have cases for it.
    ''' </summary>
    Dim FormBroadcast As frmBroadCast_Ver1
    ''' <summary>
    ''' Shared by menuClearMessage and the side bar's cmdClearMessage. Parent_Menu is taken from the
    ''' item that first created the instance and is not set again on reuse.
    ''' </summary>
    Dim FormClearBroadcast As frmClearBroadcast
    ''' <summary>
    ''' Reused by menuSurvey with task "1I". New, Save, Delete and Search all reach it, as
    ''' NewQuestionSet, SaveQuestionSet, DeleteQuestionSet and LookupQuestionSet.
    ''' </summary>
    Dim FormMaintainSurvey As frmMaintainSurveyMaster
    ''' <summary>
    ''' Reused by menuExpense with task "1G". None of the tool button handlers has a case for it, so
    ''' the toolbar has no effect on this screen.
    ''' </summary>
    Dim FormExpenseMaster As frmExpenseMaster
    ''' <summary>
    ''' Reused by menuRange with task "1H". All four of New, Save, Delete and Search reach it
    ''' through the Name "frmMaintainRange".
    ''' </summary>
    Dim FormMaintainRange As frmMaintainRange
    ''' <summary>
    ''' Opened by menuFreeSpecialTarget with task "28". New calls Create_NewTarget, Save calls
    ''' Update_FreeSPTarget, and the Delete button calls Cancel_FreeSPTarget rather than a delete.
    ''' </summary>
    Dim FormPromTarget As frmFreeSPTarget

    ''' <summary>
    ''' This field follows the same single-reference rule as the Form fields above, even though it
    ''' uses a different prefix.
    ''' </summary>
    Dim fComboSetListView As frmComboSetListView

    ''' <summary>
    ''' Declared with no type, so it is Object. This line compiles only with Option Strict Off.
    ''' Every member used through it is late bound, so a misspelled member or an object without that
    ''' member fails at run time, not at compile time.
    ''' </summary>
    Dim frmNormalForm

    ''' <summary>
    ''' Reused by menu1KTransport. Because a non-modal MDI child that closes is disposed, the
    ''' IsDisposed check recreates it with the current _GroupID after log off has closed it.
    ''' </summary>
    Dim FormEntryTransport As frmEntryTransport

    ''' <summary>
    ''' These fields start as Nothing. Anything that uses them must run after they are assigned.
    ''' </summary>
    Dim DocNumberObj As DocNumber
    Dim SysConfObj As SysConf

    ''' <summary>
    ''' These are also Nothing until assigned. The same rule applies: compare them with = instead of
    ''' calling members on them before they are set.
    ''' </summary>
    Dim _UserID As String
    ''' <summary>
    ''' _UserID appears only in status bar text here. _GroupID is handed to almost every screen this
    ''' class builds. menuLogOff_Click replaces both from the new login before it runs the load
    ''' handler again.
    ''' </summary>
    Dim _GroupID As String


#Region "Main window: load, timer, tool buttons"

    ''' <summary>
    ''' Sets the status bar from LANRERO, translates the menus, applies the group's permissions and
    ''' the tool strip, then the registration lock: when the program is to verify its licence
    ''' (LisenceVerify) and the server does not confirm it, the main menus stay locked.
    ''' </summary>
    Private Sub frmMDIMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' An exception at any step jumps to the Catch and skips the steps after it. For example,
        ' if Set_Group_Permission throws, the registration check, the log entry and Timer1.Start
        ' never run, but the cursor is still restored in Finally.
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Label 3 is written again by Timer1_Tick once a minute, so text put there elsewhere
            ' lasts until the next request check.
            ToolStripStatusLabel1.Text = LANRERO.CopyRight
            ToolStripStatusLabel2.Text = LANRERO.Update
            ToolStripStatusLabel3.Text = "User : " & _UserID

            ' The registration lock below comes after these three calls, so anything it disables
            ' stays disabled whatever the group's permissions allowed.
            Set_Language()
            Set_Group_Permission()
            Set_ToolStrip_Button()

            ' When Register_To_LANRERO_Server is False, nothing is read or verified and the main
            ' menus stay as the permission step left them. Read_Register and
            ' Machine.Read_Information run ahead of the verify call.
            If LANRERO.Register_To_LANRERO_Server Then
                Register.Read_Register()
                Machine.Read_Information()
                ' If the verify call throws instead of returning False, the Catch shows the error,
                ' no lock is applied and Timer1 is not started.
                If WS.BackOffice_Register_Verify() = False Then
                    Disable_MainMenu_by_Register()
                End If
            End If

            ' Exit and log off set the same MainMenu and TaskID values and change only ScreenName,
            ' so log entries from this window are told apart by screen name.
            CurrentTask.MainMenu = "99"
            CurrentTask.TaskID = "999"
            CurrentTask.ScreenName = "Main Menu"
            CurrentTask.ChangeData = ""
            ' Because menuLogOff_Click calls this handler directly after a new login, each
            ' successful re-login writes another "Main Menu" open entry.
            Save_Log(CurrentTask, "", "Main Menu", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

            ' The tick counter assumes one tick per second, so 60 ticks between request checks is
            ' about a minute. Changing the interval changes that period in proportion.
            Timer1.Interval = 1000
            ' menuLogOff_Click and menuExitProgram_Click stop the timer. After a re-login it
            ' starts again here when the load handler is called again.
            Timer1.Start()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmMDIMain_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Starts at 0, so the first tick checks new requests at once (0 Mod 60 = 0), then at ticks 60,
    ''' 120 and so on. It is never reset, so the minute rhythm carries over a log off.
    ''' </summary>
    Private _Count_Tick As Integer = 0

    ''' <summary>
    ''' Once a second the tool buttons follow the open children (all off when none is open); once a
    ''' minute the status bar shows the branch's new stock requests.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Errors are swallowed. If Toolbar_Permission or New_Request throws, the increment below
        ' is skipped, so at count 60 the next tick is still 60 and the request check is retried
        ' every second until it succeeds.
        Try
            Toolbar_Permission()
            If _Count_Tick Mod 60 = 0 Then
                Dim iRequest As Short = New_Request()
                If iRequest > 0 Then
                    ' With three waiting requests the label reads "User : " plus the user ID, then
                    ' three spaces and "New Request : 3".
                    ToolStripStatusLabel3.Text = "User : " & _UserID & "   New Request : " & iRequest.ToString
                Else
                    ' A count of zero or less puts the plain user text back, so the request count
                    ' disappears from the status bar once none are new.
                    ToolStripStatusLabel3.Text = "User : " & _UserID
                End If
            End If
            _Count_Tick += 1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The reconnect that DataModule.Re_Connect_Login asks for when the database connection is
    ''' lost: the user logs in again on frmLogin_ReConnection.
    ''' </summary>
    Friend Function Auto_Reconnect_Database() As Boolean
        ' The dialog is created outside the Try and disposed in Finally, so it is released whether
        ' the login succeeds, is cancelled or throws.
        Dim frmReConnect As New frmLogin_ReConnection
        Auto_Reconnect_Database = False
        Try
            ' Only a DialogResult of OK counts as reconnected. Cancel or closing the dialog
            ' returns False.
            Auto_Reconnect_Database = (frmReConnect.ShowDialog() = Windows.Forms.DialogResult.OK)
        Catch ex As Exception
            Auto_Reconnect_Database = False
            MessageBox.Show(ex.Message, "Auto_Reconnect_Database", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            frmReConnect.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns the caption of the menu that holds the clicked item; for an item under a top menu,
    ''' that menu's text. A top-level item has no OwnerItem, and a sender that is not a
    ''' ToolStripMenuItem fails the cast; both throw and give "".
    ''' </summary>
    Private Function _OwnerText(ByVal sender As Object) As String
        Try
            Return CType(sender, ToolStripMenuItem).OwnerItem.Text
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Opens a master-data list in frmListView. The list is chosen by gListViewName, which the
    ''' list view reads when it loads; Tag names the screen in its log.
    ''' </summary>
    Private Sub Show_ListView(ByVal iListViewName As String, ByVal iTaskID As String, ByVal sender As Object)
        Try
            ' The list takes the place of the active child; a child whose close was cancelled stays.
            Close_MDIChild_ListView(iListViewName)
            ' Show_MDIChild sets this back to "" whenever another screen opens, so it holds a list
            ' name only while a list view is being opened.
            gListViewName = iListViewName
            FormView = New frmListView
            With FormView
                ' sender is Object, so .Text is late bound. A sender without a Text member fails
                ' here at run time and ends in the MessageBox below.
                .Text = sender.Text
                .Tag = iListViewName
                .MdiParent = Me
                .WindowState = FormWindowState.Maximized
                ' GroupID, TaskID and Parent_Menu are set before Show so they are in place by the
                ' time the list view loads.
                .GroupID = _GroupID
                .TaskID = iTaskID
                .Parent_Menu = _OwnerText(sender)
                .Show()
            End With
            ' Showing a child raises MdiChildActivate, whose handler calls Set_ToolStrip_Button
            ' with no task ID. Calling it here afterwards makes this task's setting the one that
            ' holds.
            Set_ToolStrip_Button(iTaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows a screen that its menu handler has made and set up as a full-size child of this window.
    ''' </summary>
    Private Sub Show_MDIChild(ByVal frmChild As Form, ByVal senderTxt As String, Optional ByVal iTaskID As String = "")
        ' Controls.Find with True searches nested containers too. A screen with neither control
        ' simply keeps its own caption controls, and one with both gets the menu text in each.
        Try
            ' The screens carry their caption on an XPCaption, most as XpCaption1, the reports of
            ' frmCustomSalesReportVisitting's kind as xpcReportName (which they read back).
            For Each ctlCaption As Control In frmChild.Controls.Find("XpCaption1", True)
                ctlCaption.Text = senderTxt
            Next
            For Each ctlCaption As Control In frmChild.Controls.Find("xpcReportName", True)
                ctlCaption.Text = senderTxt
            Next
            With frmChild
                ' The window caption is replaced with the menu text, so a form opened from two
                ' menus, such as frmSysConfig, shows whichever menu opened it.
                .Text = senderTxt
                ' MdiParent is set before Show so the form opens inside this window rather than as
                ' a separate top-level window.
                .MdiParent = Me
                .WindowState = FormWindowState.Maximized
                .Show()
                ' For a reused instance that is already open, Show changes nothing visible, but
                ' Activate brings it to the front. A second click on menuRange, for example,
                ' focuses the existing FormMaintainRange instead of opening another.
                .Activate()
            End With
            gListViewName = ""
            ' Handlers that leave iTaskID empty, such as menuGenerateAccumulatePurchase, end up
            ' calling Set_ToolStrip_Button("") through the optional parameter's default.
            Set_ToolStrip_Button(iTaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_MDIChild", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmMDIMain_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        ' Runs on every activation change, including those caused by opening and closing children,
        ' with no task ID. Show_ListView, Show_MDIChild and StockDocument_Click call it again
        ' afterwards with the task ID.
        Set_ToolStrip_Button()
    End Sub

    ''' <summary>
    ''' Each tool button dispatches on the active child's Name property, not its type. A Name with
    ''' no Case does nothing, and a form whose Name matches a Case but is another type makes CType
    ''' throw, which the Catch reports.
    ''' </summary>
    Private Sub NewToolButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolButton.Click
        Try
            If ActiveMdiChild Is Nothing Then Exit Sub
            Select Case ActiveMdiChild.Name
                ' New and Edit reach the list view through the same NewEntry method, told apart
                ' only by the string "New" or "Edit".
                Case "frmListView" : CType(ActiveMdiChild, frmListView).NewEntry("New")
                Case "frmGoodsReceivedSupplier" : CType(ActiveMdiChild, frmGoodsReceivedSupplier).Create_NewDoc()
                Case "frmGoodsReturnSupplier" : CType(ActiveMdiChild, frmGoodsReturnSupplier).Create_NewDoc()
                Case "frmTransferToVan" : CType(ActiveMdiChild, frmTransferToVan).Create_NewDoc()
                Case "frmReturnFromVan" : CType(ActiveMdiChild, frmReturnFromVan).Create_NewDoc()
                Case "frmTransferBetweenVan" : CType(ActiveMdiChild, frmTransferBetweenVan).Create_NewDoc()
                ' The two stock adjustment screens take Create_NewDocument(True), while the other
                ' document screens take Create_NewDoc with no argument.
                Case "frmAdjustStock" : CType(ActiveMdiChild, frmAdjustStock).Create_NewDocument(True)
                Case "frmAdjustStockWarehouse" : CType(ActiveMdiChild, frmAdjustStockWarehouse).Create_NewDocument(True)
                Case "frmCreateFromCN" : CType(ActiveMdiChild, frmCreateFromCN).Create_NewDoc()
                Case "frmPurchaseOrder" : CType(ActiveMdiChild, frmPurchaseOrder).Create_NewDoc()
                Case "frmCreateIR" : CType(ActiveMdiChild, frmCreateIR).Create_NewDoc()
                Case "frmCreateInvoice" : CType(ActiveMdiChild, frmCreateInvoice).Create_NewDoc()
                Case "frmCreatePayment" : CType(ActiveMdiChild, frmCreatePayment).Create_NewDoc()
                Case "frmTarget" : CType(ActiveMdiChild, frmTarget).NewTarget()
                Case "frmTripSchedule" : CType(ActiveMdiChild, frmTripSchedule).NewSchedule()
                Case "frmGroupPriceList" : CType(ActiveMdiChild, frmGroupPriceList).CreateNewGroup()
                Case "frmBillDiscountMaintain" : CType(ActiveMdiChild, frmBillDiscountMaintain).Create_NewDiscount()
                Case "frmFreeSPTarget" : CType(ActiveMdiChild, frmFreeSPTarget).Create_NewTarget()
                Case "frmRewardPromotion" : CType(ActiveMdiChild, frmRewardPromotion).New_RewardPromotion()
                Case "frmMaintainRange" : CType(ActiveMdiChild, frmMaintainRange).New_RangeSet()
                Case "frmMaintainSurveyMaster" : CType(ActiveMdiChild, frmMaintainSurveyMaster).NewQuestionSet()
                Case "frmCustomerGPSUpdatebySales" : CType(ActiveMdiChild, frmCustomerGPSUpdatebySales).Create_NewDoc()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "NewToolButton", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub EditToolButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolButton.Click
        Try
            If ActiveMdiChild Is Nothing Then Exit Sub
            Select Case ActiveMdiChild.Name
                ' The list view is the only screen with an Edit case, so on any other child this
                ' button does nothing.
                Case "frmListView" : CType(ActiveMdiChild, frmListView).NewEntry("Edit")
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EditToolButton", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SaveToolButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolButton.Click
        Try
            If ActiveMdiChild Is Nothing Then Exit Sub
            Select Case ActiveMdiChild.Name
                ' frmCreateFromOrderBooking has a Save case but no New case, and frmListView has
                ' no Save case at all.
                Case "frmGoodsReceivedSupplier" : CType(ActiveMdiChild, frmGoodsReceivedSupplier).Update_Transaction()
                Case "frmGoodsReturnSupplier" : CType(ActiveMdiChild, frmGoodsReturnSupplier).Update_Transaction()
                Case "frmTransferToVan" : CType(ActiveMdiChild, frmTransferToVan).Update_Transaction()
                Case "frmReturnFromVan" : CType(ActiveMdiChild, frmReturnFromVan).Update_Transaction()
                Case "frmTransferBetweenVan" : CType(ActiveMdiChild, frmTransferBetweenVan).Update_Transaction()
                Case "frmAdjustStock" : CType(ActiveMdiChild, frmAdjustStock).Update_Transaction()
                Case "frmAdjustStockWarehouse" : CType(ActiveMdiChild, frmAdjustStockWarehouse).Update_Transaction()
                Case "frmCreateFromOrderBooking" : CType(ActiveMdiChild, frmCreateFromOrderBooking).Update_Transaction()
                Case "frmCreateFromCN" : CType(ActiveMdiChild, frmCreateFromCN).Update_Transaction()
                Case "frmPurchaseOrder" : CType(ActiveMdiChild, frmPurchaseOrder).Update_Transaction()
                Case "frmCreateIR" : CType(ActiveMdiChild, frmCreateIR).Update_Transaction()
                Case "frmCreateInvoice" : CType(ActiveMdiChild, frmCreateInvoice).Update_Transaction()
                Case "frmCreatePayment" : CType(ActiveMdiChild, frmCreatePayment).Update_Transaction()
                Case "frmTarget" : CType(ActiveMdiChild, frmTarget).SaveTarget()
                Case "frmTripSchedule" : CType(ActiveMdiChild, frmTripSchedule).SaveSchedule()
                Case "frmGroupPriceList" : CType(ActiveMdiChild, frmGroupPriceList).SavePriceList()
                Case "frmBillDiscountMaintain" : CType(ActiveMdiChild, frmBillDiscountMaintain).Update_Discount()
                Case "frmBroadCast_Ver1" : CType(ActiveMdiChild, frmBroadCast_Ver1).Update_BroadCast()
                Case "frmFreeSPTarget" : CType(ActiveMdiChild, frmFreeSPTarget).Update_FreeSPTarget()
                Case "frmRewardPromotion" : CType(ActiveMdiChild, frmRewardPromotion).Save_Reward()
                Case "frmMaintainRange" : CType(ActiveMdiChild, frmMaintainRange).Save_RangeSet()
                Case "frmMaintainSurveyMaster" : CType(ActiveMdiChild, frmMaintainSurveyMaster).SaveQuestionSet()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveToolButton", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DeleteToolButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolButton.Click
        Try
            If ActiveMdiChild Is Nothing Then Exit Sub
            Select Case ActiveMdiChild.Name
                Case "frmListView" : CType(ActiveMdiChild, frmListView).DeleteEntry()
                ' For the document screens Delete calls Cancel_Document. The maintenance screens
                ' get their own delete method, and frmFreeSPTarget gets Cancel_FreeSPTarget.
                Case "frmGoodsReceivedSupplier" : CType(ActiveMdiChild, frmGoodsReceivedSupplier).Cancel_Document()
                Case "frmGoodsReturnSupplier" : CType(ActiveMdiChild, frmGoodsReturnSupplier).Cancel_Document()
                Case "frmTransferToVan" : CType(ActiveMdiChild, frmTransferToVan).Cancel_Document()
                Case "frmReturnFromVan" : CType(ActiveMdiChild, frmReturnFromVan).Cancel_Document()
                Case "frmTransferBetweenVan" : CType(ActiveMdiChild, frmTransferBetweenVan).Cancel_Document()
                Case "frmAdjustStock" : CType(ActiveMdiChild, frmAdjustStock).Cancel_Document()
                Case "frmAdjustStockWarehouse" : CType(ActiveMdiChild, frmAdjustStockWarehouse).Cancel_Document()
                Case "frmPurchaseOrder" : CType(ActiveMdiChild, frmPurchaseOrder).Cancel_Document()
                Case "frmCreateInvoice" : CType(ActiveMdiChild, frmCreateInvoice).Cancel_Document()
                Case "frmTarget" : CType(ActiveMdiChild, frmTarget).DeleteTarget()
                Case "frmTripSchedule" : CType(ActiveMdiChild, frmTripSchedule).DeleteSchedule()
                Case "frmBillDiscountMaintain" : CType(ActiveMdiChild, frmBillDiscountMaintain).Delete_Discount()
                Case "frmBroadCast_Ver1" : CType(ActiveMdiChild, frmBroadCast_Ver1).Delete_BroadCast()
                Case "frmFreeSPTarget" : CType(ActiveMdiChild, frmFreeSPTarget).Cancel_FreeSPTarget()
                Case "frmRewardPromotion" : CType(ActiveMdiChild, frmRewardPromotion).Delete_Reward()
                Case "frmMaintainRange" : CType(ActiveMdiChild, frmMaintainRange).Delete_RangeSet()
                Case "frmMaintainSurveyMaster" : CType(ActiveMdiChild, frmMaintainSurveyMaster).DeleteQuestionSet()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DeleteToolButton", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SearchToolButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchToolButton.Click
        Try
            If ActiveMdiChild Is Nothing Then Exit Sub
            Select Case ActiveMdiChild.Name
                ' frmListStockOnWarehouse has a case only in this handler, so Search is the one
                ' tool button that acts on the stock list.
                Case "frmListView" : CType(ActiveMdiChild, frmListView).SearchFilterListView(True)
                Case "frmGoodsReceivedSupplier" : CType(ActiveMdiChild, frmGoodsReceivedSupplier).LookUp_Document()
                Case "frmGoodsReturnSupplier" : CType(ActiveMdiChild, frmGoodsReturnSupplier).LookUp_Document()
                Case "frmListStockOnWarehouse" : CType(ActiveMdiChild, frmListStockOnWarehouse).Search_Stock()
                Case "frmTransferToVan" : CType(ActiveMdiChild, frmTransferToVan).LookUp_Document()
                Case "frmReturnFromVan" : CType(ActiveMdiChild, frmReturnFromVan).LookUp_Document()
                Case "frmTransferBetweenVan" : CType(ActiveMdiChild, frmTransferBetweenVan).LookUp_Document()
                Case "frmAdjustStock" : CType(ActiveMdiChild, frmAdjustStock).Lookup_Document()
                Case "frmAdjustStockWarehouse" : CType(ActiveMdiChild, frmAdjustStockWarehouse).Lookup_Document()
                Case "frmCreateFromCN" : CType(ActiveMdiChild, frmCreateFromCN).LookUp_Document()
                Case "frmPurchaseOrder" : CType(ActiveMdiChild, frmPurchaseOrder).LookUp_Document()
                Case "frmCreateIR" : CType(ActiveMdiChild, frmCreateIR).LookUp_Document()
                Case "frmCreateInvoice" : CType(ActiveMdiChild, frmCreateInvoice).LookUp_Document()
                Case "frmTarget" : CType(ActiveMdiChild, frmTarget).LookupTarget()
                Case "frmMaintainRange" : CType(ActiveMdiChild, frmMaintainRange).Lookup_RangeSet()
                Case "frmMaintainSurveyMaster" : CType(ActiveMdiChild, frmMaintainSurveyMaster).LookupQuestionSet()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SearchToolButton", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintToolButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolButton.Click
        Try
            If ActiveMdiChild Is Nothing Then Exit Sub
            Select Case ActiveMdiChild.Name
                ' Print covers the document screens that have View_Report, plus the price list's
                ' PrintPriceList. The list view and the target screens have no Print case.
                Case "frmGoodsReceivedSupplier" : CType(ActiveMdiChild, frmGoodsReceivedSupplier).View_Report()
                Case "frmGoodsReturnSupplier" : CType(ActiveMdiChild, frmGoodsReturnSupplier).View_Report()
                Case "frmTransferToVan" : CType(ActiveMdiChild, frmTransferToVan).View_Report()
                Case "frmReturnFromVan" : CType(ActiveMdiChild, frmReturnFromVan).View_Report()
                Case "frmTransferBetweenVan" : CType(ActiveMdiChild, frmTransferBetweenVan).View_Report()
                Case "frmAdjustStock" : CType(ActiveMdiChild, frmAdjustStock).View_Report()
                Case "frmAdjustStockWarehouse" : CType(ActiveMdiChild, frmAdjustStockWarehouse).View_Report()
                Case "frmPurchaseOrder" : CType(ActiveMdiChild, frmPurchaseOrder).View_Report()
                Case "frmCreateIR" : CType(ActiveMdiChild, frmCreateIR).View_Report()
                Case "frmCreateInvoice" : CType(ActiveMdiChild, frmCreateInvoice).View_Report()
                Case "frmGroupPriceList" : CType(ActiveMdiChild, frmGroupPriceList).PrintPriceList()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PrintToolButton", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CloseToolButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolButton.Click
        ' Set_ToolStrip_Button runs with no task ID after the close, without waiting for the
        ' MdiChildActivate that the next active child raises.
        Close_MDIChild()
        Set_ToolStrip_Button()
    End Sub

#End Region

#Region "Exit, log off, register"

    Private Sub menuExitProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuExitProgram.Click
        Try
            ' When the window is not visible, the program exits without asking. The question
            ' defaults to No (Button2), so pressing Enter keeps the program open.
            If Me.Visible Then
                If MessageBox.Show("Do you want to exit the application?", "Exit Application", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    Exit Sub
                End If
            End If
            ' The timer stops before the log entry and Application.Exit, so no later tick runs
            ' Toolbar_Permission or New_Request while the program shuts down.
            Timer1.Stop()
            CurrentTask.MainMenu = "99"
            CurrentTask.TaskID = "999"
            CurrentTask.ScreenName = "Exit Program"
            CurrentTask.ChangeData = ""
            ' Exit and log off pass the literal 1 as the action, while the load handler passes
            ' Action_Log.ACTION_Open_Form.
            Save_Log(CurrentTask, "", "Exit Program", 1, 0, 0, 0, 0)
            Application.Exit()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "menuExitProgram", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes every screen and returns to the login. The next user's group, permissions and the
    ''' registration lock are applied again; a cancelled login ends the program.
    ''' </summary>
    Private Sub menuLogOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuLogOff.Click
        Try
            ' MdiChildren returns an array of the children, so closing them inside the loop does
            ' not disturb the iteration. A child that cancels its close stays open across the new
            ' login.
            For Each frmChild As Form In Me.MdiChildren
                frmChild.Close()
            Next
            CurrentTask.MainMenu = "99"
            CurrentTask.TaskID = "999"
            CurrentTask.ScreenName = "Log Off"
            CurrentTask.ChangeData = ""
            Save_Log(CurrentTask, "", "Log Off", 1, 0, 0, 0, 0)
            ' _logoff is True while the login dialog is up and is set back to False only after a
            ' successful login. On cancel the program exits with it still True.
            _logoff = True
            Timer1.Stop()

            ' The dialog is modal with this window as owner. It is disposed only on the OK branch,
            ' after GroupID and UserID have been read from it.
            FormLogin = New frmLogin
            If FormLogin.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                _GroupID = FormLogin.GroupID
                _UserID = FormLogin.UserID
                FormLogin.Dispose()
                _logoff = False
                ' Calling the load handler directly again applies the status bar with the new
                ' user, the language, the new group's permissions, the tool strip and the
                ' registration lock, and restarts Timer1.
                frmMDIMain_Load(Me, EventArgs.Empty)
            Else
                Application.Exit()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "menuLogOff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub menuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuRegister.Click
        Try
            fRegister = New frmRegister
            ' The register dialog shows the Actived and Message values from WS.JSON_Result through
            ' CV.String, so it shows whatever result the web service object holds when the menu is
            ' clicked.
            fRegister.ActivedStatus = CV.String(WS.JSON_Result.Actived)
            fRegister.Message = CV.String(WS.JSON_Result.Message)
            fRegister.ShowDialog(Me)
            fRegister.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "menuRegister", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub menuPCInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPCInformation.Click
        Try
            ' Machine information is read again on each click, so the dialog shows current values
            ' rather than those read at load.
            Machine.Read_Information()
            MessageAlert.Show_NoHeader("PC Name : " & Machine.PCName & vbNewLine & _
                                       "User Name : " & Machine.UserName & vbNewLine & _
                                       "OS : " & Machine.OS & vbNewLine & _
                                       "System Type : " & Machine.SystemType & vbNewLine & _
                                       "Manufacturer : " & Machine.Manufacturer & vbNewLine & _
                                       "CPU ID : " & Machine.CPU_ID & vbNewLine & _
                                       "Mainboard S/N : " & Machine.MB_SN & vbNewLine & _
                                       "HDD S/N : " & Machine.HDD_SN & vbNewLine & _
                                       "MAC Address : " & Machine.MAC_ADDRESS & vbNewLine & _
                                       "Device ID : " & Machine.DEVICE_ID, _
                                       sender.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "menuPCInformation", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Menu, side bar: each item opens its screen"

    ''' <summary>
    ''' Each Screen_ handler follows the same pattern: frmChild starts as Nothing, a Case on the
    ''' item's Name builds a form, and Show_MDIChild runs only if one was built. A Name with no Case
    ''' therefore does nothing.
    ''' </summary>
    Private Sub Screen_Support_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            AdjustManualFollowByStockCardToolStripMenuItem.Click, menuAdjustManualFollowByStockOnVan.Click, menuMelveRo.Click, menuLANREROSystemConfig.Click
        Dim frmChild As Form = Nothing
        ' None of this handler's four screens sets a task ID, so each reaches Show_MDIChild with
        ' "".
        Dim iTaskID As String = ""
        Try
            Select Case CType(sender, ToolStripItem).Name
                Case "AdjustManualFollowByStockCardToolStripMenuItem"
                    frmChild = New frmAdjustManua_FollowByStockCard
                Case "menuAdjustManualFollowByStockOnVan"
                    frmChild = New frmAdjustManual_FollowByStockOnVan
                Case "menuMelveRo"
                    frmChild = New frmMelveRoVisible
                Case "menuLANREROSystemConfig"
                    frmChild = New frmLANREROSystemConfig
            End Select
            If frmChild IsNot Nothing Then Show_MDIChild(frmChild, sender.Text, iTaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Screen_Support", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' One handler for every report item. Each Case picks a form type, a report selector (RptName,
    ''' ReportName, OptionSelected or DocType) and the task ID for the tool strip. Many menus share
    ''' one form type, so the selector is what tells the screens apart.
    ''' </summary>
    Private Sub Screen_Report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            CustomerNoVisitedToolStripMenuItem.Click, CustomerVisitInEachMonthBySalesman.Click, F1SalesmanMovementTrackingonLineToolStripMenuItem.Click, _
            F2SalesmanMovementTrackingOffLineToolStripMenuItem.Click, F3SalesmanDailyOpertionTrackingToolStripMenuItem.Click, _
            F4CustomerLocationToolStripMenuItem.Click, F5CustomerLocationBasedBySalesVolumeToolStripMenuItem.Click, _
            GFreeItemInEachMonthReportBySalesmanToolStripMenuItem.Click, GoodsReturnedTemporaryDocumentToolStripMenuItem.Click, _
            K1SalesTaxReportToolStripMenuItem.Click, K2PurchaseTaxReportToolStripMenuItem.Click, M1ToolStripMenuItem.Click, M2ToolStripMenuItem.Click, _
            M3ToolStripMenuItem.Click, SalesmanWorkingDateToolStripMenuItem.Click, ToolStripMenuItem4.Click, _
            childmenuExchangeReport.Click, childmenuFreeSPReport.Click, menGoodsReturnedDocumentCashChequeCustomer.Click, _
            menu7E3SalesmanDailyOpertionTracking_GoogleEart.Click, menu7K3SalesTaxReportPCG.Click, menu7LGPSApprovedReport.Click, _
            menuChequeCollectionBySalesNo.Click, menuCollectionByDateByInvoice.Click, menuCollectionBySalesNoCust.Click, menuCollectionBySalesNoInvoice.Click, _
            menuConsolidateCustLocation.Click, menuConsolidateCustomerLocationBasedOnSalesVolumn.Click, menuConsolidateStkBal.Click, _
            menuConsolidateSumCateItem.Click, menuConsolidateSumReturnCateItem.Click, menuConsolidateSumReturnClassCate.Click, menuConsolidateSumRpt.Click, _
            menuCustomerCountStock.Click, menuCustomerLocation.Click, menuCustomerLocationBaseOnSalesVolumn.Click, menuCustomerReport.Click, _
            menuCustomerVisitAnalysisReport.Click, menuCustomerVisitReportBySalesman.Click, menuDailyCollectionBySales.Click, _
            menuDaysSalesOfInventoryDSIToolStripMenuItem.Click, menuDistributionByAll.Click, menuDistributionByCallCard.Click, menuDistributionBySales.Click, _
            menuExpeseReport.Click, menuGISSales.Click, menuGoodsReceivedFromSupplierReport_Warehouse.Click, menuGoodsReceivedSupplierReportByItem.Click, _
            menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem.Click, menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem.Click, _
            menuGoodsReturntoSupplierReport_Warehouse.Click, menuMonthToDateSalesReportByBranchItemToolStripMenuItem.Click, _
            menuNumberOfInvoiceReportByShopTypeToolStripMenuItem.Click, menuOutstandingReportByTripGroupCustomerInvoice.Click, menuProductReport.Click, _
            menuPurchaseOrderStatusReport.Click, menuReport72H.Click, menuReport72I.Click, menuReport72J.Click, menuReport72K.Click, menuReport72L.Click, _
            menuReport72M.Click, menuReportTransport.Click, menuRptCoupon.Click, menuRptSynchronize.Click, menuSalesBySalesNoDateCust.Click, _
            menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem.Click, menuSalesOrderDocumentCreditCustomerToolStripMenuItem.Click, _
            menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem.Click, menuSalesReportBySalesmanShopTypeToolStripMenuItem.Click, _
            menuSalesRptSalesmanDateSalesOrder.Click, menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem.Click, menuSalesTargetReport.Click, _
            menuStockBalanceBranchReportByBranch.Click, menuStockBalanceByVanItem.Click, _
            menuStockBalanceWarehouseReportByWarehouse_Warehouse.Click, menuStockCardByVanItem.Click, menuStockCardWarehouseReport_Warehouse.Click, _
            menuStockInWarehouseAdjustmentManualReport_Warehouse.Click, menuStockLoadedToVan.Click, _
            menuStockMovementByVanItem.Click, menuStockMovementWarehouseReport_Warehouse.Click, menuStockReturnFromVan.Click, _
            menuSummaryBottleBuyBackReportByDateSalesman.Click, menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer.Click, _
            menuSummaryCaseInsuranceReportByDateSaleman.Click, menuSummaryCaseReturnedReportByDateSalesman.Click, menuSummaryCollectionBySalesNo.Click, _
            menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem.Click, menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem.Click, _
            menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem.Click, menuSummarySalesByCategoryItem.Click, menuSummarySalesByClassCategory.Click, _
            menuSummarySalesByDateSalesNo.Click, menuSummarySalesReportByDateSalesmanCategoryItem.Click, menuSummarySalesRptBySalesmanCustomerItem.Click, _
            menuSummaryStockBalanceBranchReport.Click, menuSummaryStockBalanceByItem.Click, menuSummaryStockBalanceWarehouseReport_Warehouse.Click, _
            menuViewUserLogRpt.Click, mnuCustomerNameSoldInEachMonthReportBySalesman.Click
        Dim frmChild As Form = Nothing
        Dim iTaskID As String = ""
        Try
            Select Case CType(sender, ToolStripItem).Name
                Case "CustomerNoVisitedToolStripMenuItem"
                    ' Object initializers set the selector before Show_MDIChild shows the form, so
                    ' the value is in place when the form loads.
                    frmChild = New frmCustomerVisitReport_New With {.RptName = "783"}
                    iTaskID = "783"
                Case "CustomerVisitInEachMonthBySalesman"
                    ' frmCustomSalesReportVisitting serves seven menus with OptionSelected values
                    ' 1, 2, 3, 5, 6, 7 and 8, each paired with its own task ID.
                    frmChild = New frmCustomSalesReportVisitting With {.OptionSelected = 2}
                    iTaskID = "784"
                Case "F1SalesmanMovementTrackingonLineToolStripMenuItem"
                    ' F1, F3 and the 7E3 item all open frmReportGISGoogleMapsSalesTracking with no
                    ' property set. From this code the three screens differ only in task ID and
                    ' caption.
                    frmChild = New frmReportGISGoogleMapsSalesTracking
                    iTaskID = "7F1"
                Case "F2SalesmanMovementTrackingOffLineToolStripMenuItem"
                    frmChild = New frmReportGISSales
                    iTaskID = "7F2"
                Case "F3SalesmanDailyOpertionTrackingToolStripMenuItem"
                    frmChild = New frmReportGISGoogleMapsSalesTracking
                    iTaskID = "7F3"
                Case "F4CustomerLocationToolStripMenuItem"
                    frmChild = New frmReportGIS_BySalesman
                    iTaskID = "7F4"
                Case "F5CustomerLocationBasedBySalesVolumeToolStripMenuItem"
                    frmChild = New frmReportGISGoogleMApsCustomerShopType
                    iTaskID = "7F5"
                Case "GFreeItemInEachMonthReportBySalesmanToolStripMenuItem"
                    frmChild = New frmCustomSalesReportVisitting With {.OptionSelected = 6}
                    iTaskID = "72G"
                Case "GoodsReturnedTemporaryDocumentToolStripMenuItem"
                    frmChild = New frmRptSummaryGoodsReturn With {.RptName = "737"}
                    iTaskID = "737"
                Case "K1SalesTaxReportToolStripMenuItem"
                    ' frmRptSale_New receives report names that mix case, such as "SALES_TAX" and
                    ' "Purchase_TAX". Each string is passed exactly as written here.
                    frmChild = New frmRptSale_New With {.RptName = "SALES_TAX"}
                    iTaskID = "7K1"
                Case "K2PurchaseTaxReportToolStripMenuItem"
                    frmChild = New frmRptSale_New With {.RptName = "Purchase_TAX"}
                    iTaskID = "7K2"
                Case "M1ToolStripMenuItem"
                    frmChild = New frmReportExchange With {.ReportName = "EXCHANGE_BY_SALES"}
                    iTaskID = "7M1"
                Case "M2ToolStripMenuItem"
                    frmChild = New frmReportByShoptype_New With {.RptName = "EXCHANGE_BY_ShopType"}
                    iTaskID = "7M2"
                Case "M3ToolStripMenuItem"
                    frmChild = New frmRptSummarySalesByCustomer With {.RptName = "EXCHANGE_BY_Customer_Item"}
                    iTaskID = "7M3"
                Case "SalesmanWorkingDateToolStripMenuItem"
                    frmChild = New frmCustomSalesReportVisitting With {.OptionSelected = 1}
                    iTaskID = "786"
                Case "ToolStripMenuItem4"
                    frmChild = New frmReportGISGoogleMapsSales
                    iTaskID = "7E1"
                Case "childmenuExchangeReport"
                    ' Same form and ReportName as the M1 case above. Only the task ID "7B" and the
                    ' menu caption differ.
                    frmChild = New frmReportExchange With {.ReportName = "EXCHANGE_BY_SALES"}
                    iTaskID = "7B"
                Case "childmenuFreeSPReport"
                    frmChild = New frmReportFreeSP With {.ReportName = "FREESPECIAL_BY_DATE"}
                    iTaskID = "7A"
                Case "menGoodsReturnedDocumentCashChequeCustomer"
                    frmChild = New frmRptSummaryGoodsReturn With {.RptName = "731"}
                    iTaskID = "731"
                Case "menu7E3SalesmanDailyOpertionTracking_GoogleEart"
                    frmChild = New frmReportGISGoogleMapsSalesTracking
                    iTaskID = "7E3"
                Case "menu7K3SalesTaxReportPCG"
                    frmChild = New frmRptSale_New With {.RptName = "SALES_TAX_FULL"}
                    iTaskID = "7K3"
                Case "menu7LGPSApprovedReport"
                    frmChild = New frmReport With {.RptName = "GPS Approved"}
                    iTaskID = "7L"
                Case "menuChequeCollectionBySalesNo"
                    ' Seven cases open frmRptCollect_Pellavo. All but this one pass an RptName
                    ' equal to their task ID; this one passes "CHEQUE_COLLECT_SALES" with task
                    ' "755".
                    frmChild = New frmRptCollect_Pellavo With {.RptName = "CHEQUE_COLLECT_SALES"}
                    iTaskID = "755"
                Case "menuCollectionByDateByInvoice"
                    frmChild = New frmRptCollect_Pellavo With {.RptName = "757"}
                    iTaskID = "757"
                Case "menuCollectionBySalesNoCust"
                    frmChild = New frmRptCollect_Pellavo With {.RptName = "754"}
                    iTaskID = "754"
                Case "menuCollectionBySalesNoInvoice"
                    frmChild = New frmRptCollect_Pellavo With {.RptName = "752"}
                    iTaskID = "752"
                Case "menuConsolidateCustLocation"
                    frmChild = New frmRptGISCustShopType
                    iTaskID = "7J6"
                Case "menuConsolidateCustomerLocationBasedOnSalesVolumn"
                    frmChild = New frmRptGISCustomer
                    iTaskID = "7J7"
                Case "menuConsolidateStkBal"
                    ' The consolidated menus use three form types. frmRptSummaryRpt takes four
                    ' SUMMARY report names, while the two location menus open GIS forms with no
                    ' property set.
                    frmChild = New frmRptConsolidate With {.RptName = "STKBAL_COMPANY"}
                    iTaskID = "7J1"
                Case "menuConsolidateSumCateItem"
                    frmChild = New frmRptSummaryRpt With {.RptName = "SUMMARYSALES_CATEGORY_ITEM"}
                    iTaskID = "7J3"
                Case "menuConsolidateSumReturnCateItem"
                    frmChild = New frmRptSummaryRpt With {.RptName = "SUMMARYGOODSRETURN_CATEGORY_ITEM"}
                    iTaskID = "7J5"
                Case "menuConsolidateSumReturnClassCate"
                    frmChild = New frmRptSummaryRpt With {.RptName = "SUMMARYGOODSRETURN_CLASS_CATEGORY"}
                    iTaskID = "7J4"
                Case "menuConsolidateSumRpt"
                    frmChild = New frmRptSummaryRpt With {.RptName = "SUMMARYSALES_CLASS_CATEGORY"}
                    iTaskID = "7J2"
                Case "menuCustomerCountStock"
                    frmChild = New frmRptCustomerStock With {.RptName = "7D"}
                    iTaskID = "7D"
                Case "menuCustomerLocation"
                    frmChild = New frmReportGISCustomer
                    iTaskID = "7E4"
                Case "menuCustomerLocationBaseOnSalesVolumn"
                    ' frmRptGISCustomer also opens for
                    ' menuConsolidateCustomerLocationBasedOnSalesVolumn with task "7J7". Here it
                    ' gets "7E5", so only the task ID separates the two.
                    frmChild = New frmRptGISCustomer
                    iTaskID = "7E5"
                Case "menuCustomerReport"
                    frmChild = New frmRptMaster With {.RptName = "Customer"}
                    iTaskID = "712"
                Case "menuCustomerVisitAnalysisReport"
                    frmChild = New frmCallReport_New With {.RptName = "782"}
                    iTaskID = "782"
                Case "menuCustomerVisitReportBySalesman"
                    frmChild = New frmCustomerVisitReport_New With {.RptName = "781"}
                    iTaskID = "781"
                Case "menuDailyCollectionBySales"
                    frmChild = New frmRptCollect_Pellavo With {.RptName = "751"}
                    iTaskID = "751"
                Case "menuDaysSalesOfInventoryDSIToolStripMenuItem"
                    frmChild = New frmReportByDateBranchItem With {.RptName = "inventory coverage"}
                    iTaskID = "72C"
                Case "menuDistributionByAll"
                    frmChild = New frmReportDistributionCoverage With {.ReportName = "ALL"}
                    iTaskID = "7I3"
                Case "menuDistributionByCallCard"
                    frmChild = New frmReportDistributionCoverage With {.ReportName = "CALLCARD"}
                    iTaskID = "7I1"
                Case "menuDistributionBySales"
                    frmChild = New frmReportDistributionCoverage With {.ReportName = "SALES"}
                    iTaskID = "7I2"
                Case "menuExpeseReport"
                    frmChild = New frmReportCoupon_New With {.RptName = "EXPENSE"}
                    iTaskID = "7C"
                Case "menuGISSales"
                    frmChild = New frmReportGISSales
                    iTaskID = "7E2"
                Case "menuGoodsReceivedFromSupplierReport_Warehouse"
                    frmChild = New frmRptGoodsRecvFromSupplier With {.RptName = "7621"}
                    iTaskID = "7621"
                Case "menuGoodsReceivedSupplierReportByItem"
                    ' frmRptStockLoad_WarehouseNew is chosen by DocType rather than RptName, with
                    ' "PO" here and "9", "1" and "2" for the adjustment, loaded-to-van and
                    ' return-from-van menus.
                    frmChild = New frmRptStockLoad_WarehouseNew With {.DocType = "PO"}
                    iTaskID = "7629"
                Case "menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem"
                    frmChild = New frmRptSummaryGoodsReturn With {.RptName = "732"}
                    iTaskID = "732"
                Case "menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem"
                    frmChild = New frmRptSummaryGoodsReturn With {.RptName = "733"}
                    iTaskID = "733"
                Case "menuGoodsReturntoSupplierReport_Warehouse"
                    frmChild = New frmRptGoodsRecvFromSupplier With {.RptName = "7622"}
                    iTaskID = "7622"
                Case "menuMonthToDateSalesReportByBranchItemToolStripMenuItem"
                    frmChild = New frmReportByDateBranchItem With {.RptName = "summary sales month to date"}
                    iTaskID = "72E"
                Case "menuNumberOfInvoiceReportByShopTypeToolStripMenuItem"
                    frmChild = New frmReport With {.RptName = "Summary Invoice"}
                    iTaskID = "72D"
                Case "menuOutstandingReportByTripGroupCustomerInvoice"
                    ' The RptName "72P" and the task ID "756" are independent values passed to
                    ' different places.
                    frmChild = New frmReport_YH With {.RptName = "72P"}
                    iTaskID = "756"
                Case "menuProductReport"
                    frmChild = New frmRptMaster With {.RptName = "Product"}
                    iTaskID = "711"
                Case "menuPurchaseOrderStatusReport"
                    frmChild = New frmRptPurchaseOrder With {.RptName = "7628"}
                    iTaskID = "7628"
                Case "menuReport72H"
                    frmChild = New frmCustomSalesReportVisitting With {.OptionSelected = 5}
                    iTaskID = "72H"
                Case "menuReport72I"
                    frmChild = New frmCustomSalesReportVisitting With {.OptionSelected = 7}
                    iTaskID = "72I"
                Case "menuReport72J"
                    frmChild = New frmCustomSalesReportVisitting With {.OptionSelected = 8}
                    iTaskID = "72J"
                Case "menuReport72K"
                    frmChild = New frmCustomerVisitReport_New With {.RptName = "72K"}
                    iTaskID = "72K"
                Case "menuReport72L"
                    frmChild = New frmRptSaleOrderByItem_New With {.RptName = "72L"}
                    iTaskID = "72L"
                Case "menuReport72M"
                    frmChild = New frmReportByMonthBranch With {.RptName = "72M"}
                    iTaskID = "72N"
                Case "menuReportTransport"
                    frmChild = New frmReportTransportSummary_Month With {.RptName = "7O2"}
                    iTaskID = "7O"
                Case "menuRptCoupon"
                    frmChild = New frmReportCoupon_New With {.RptName = "REPORT_COUPON_BY_SALES_BY_DATE"}
                    iTaskID = "77"
                Case "menuRptSynchronize"
                    frmChild = New frmReportByDateBranch With {.RptName = "synchronize"}
                    iTaskID = "7G"
                Case "menuSalesBySalesNoDateCust"
                    frmChild = New frmRptSale_New With {.RptName = "SALES_SALES_DATE_CUST"}
                    iTaskID = "724"
                Case "menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem"
                    frmChild = New frmRptByDateBySalesByCategoryByItem_New With {.RptName = "SUMMARY_DAILY_SALES2"}
                    iTaskID = "728"
                Case "menuSalesOrderDocumentCreditCustomerToolStripMenuItem"
                    frmChild = New frmRptByDateBySalesByCategoryByItem_New With {.RptName = "DAILY_SALES_CR"}
                    iTaskID = "729"
                Case "menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem"
                    frmChild = New frmRptByDateBySalesByCategoryByItem_New With {.RptName = "DAILY_SALES_OB"}
                    iTaskID = "72A"
                Case "menuSalesReportBySalesmanShopTypeToolStripMenuItem"
                    frmChild = New frmReport With {.RptName = "Sales By ShopType"}
                    iTaskID = "72B"
                Case "menuSalesRptSalesmanDateSalesOrder"
                    frmChild = New frmRptSale_New With {.RptName = "DAILY_SALES"}
                    iTaskID = "726"
                Case "menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem"
                    frmChild = New frmSalesReportByStock With {.RptName = "Sales By Stock"}
                    iTaskID = "72F"
                Case "menuSalesTargetReport"
                    frmChild = New frmRptTarget_New With {.RptName = "TARGET"}
                    iTaskID = "79"
                Case "menuStockBalanceBranchReportByBranch"
                    frmChild = New frmRptStockBalance_BranchNew With {.RptName = "Stk"}
                    iTaskID = "7631"
                Case "menuStockBalanceByVanItem"
                    frmChild = New frmRptStockCardByVan_New With {.RptName = "STKBAL_VAN_COST"}
                    iTaskID = "7614"
                Case "menuStockBalanceWarehouseReportByWarehouse_Warehouse"
                    frmChild = New frmRptStockBalance_WarehouseNew With {.RptName = "7624"}
                    iTaskID = "7624"
                Case "menuStockCardByVanItem"
                    frmChild = New frmRptStockCardByVan_New With {.RptName = "STK_CARD_VANITEM"}
                    iTaskID = "7616"
                Case "menuStockCardWarehouseReport_Warehouse"
                    ' The stock card and stock movement menus both open
                    ' frmRptStockCard_WarehouseNew with no property set, so only the task IDs
                    ' "7626" and "7627" and the caption separate them.
                    frmChild = New frmRptStockCard_WarehouseNew
                    iTaskID = "7626"
                Case "menuStockInWarehouseAdjustmentManualReport_Warehouse"
                    frmChild = New frmRptStockLoad_WarehouseNew With {.DocType = "9"}
                    iTaskID = "7623"
                Case "menuStockLoadedToVan"
                    frmChild = New frmRptStockLoad_WarehouseNew With {.DocType = "1"}
                    iTaskID = "7611"
                Case "menuStockMovementByVanItem"
                    frmChild = New frmRptStockCardByVan_New With {.RptName = "STK_MOVEMENT_VANITEM"}
                    iTaskID = "7617"
                Case "menuStockMovementWarehouseReport_Warehouse"
                    frmChild = New frmRptStockCard_WarehouseNew
                    iTaskID = "7627"
                Case "menuStockReturnFromVan"
                    frmChild = New frmRptStockLoad_WarehouseNew With {.DocType = "2"}
                    iTaskID = "7612"
                Case "menuSummaryBottleBuyBackReportByDateSalesman"
                    frmChild = New frmCaseInsuranceBottleReport_New With {.RptName = "SUMMARY_BUY_BOTTLE"}
                    iTaskID = "744"
                Case "menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer"
                    frmChild = New frmCaseInsuranceBottleReport_New With {.RptName = "SUMMARY_CASE_INSURANCE_CR"}
                    iTaskID = "742"
                Case "menuSummaryCaseInsuranceReportByDateSaleman"
                    frmChild = New frmCaseInsuranceBottleReport_New With {.RptName = "SUMMARY_CASE_INSURANCE"}
                    iTaskID = "741"
                Case "menuSummaryCaseReturnedReportByDateSalesman"
                    frmChild = New frmCaseInsuranceBottleReport_New With {.RptName = "SUMMARY_CASE_REFUND"}
                    iTaskID = "743"
                Case "menuSummaryCollectionBySalesNo"
                    frmChild = New frmRptCollect_Pellavo With {.RptName = "753"}
                    iTaskID = "753"
                Case "menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem"
                    frmChild = New frmRptSummaryGoodsReturn With {.RptName = "736"}
                    iTaskID = "736"
                Case "menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem"
                    frmChild = New frmRptSummaryGoodsReturn With {.RptName = "735"}
                    iTaskID = "735"
                Case "menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem"
                    frmChild = New frmRptSummaryGoodsReturn With {.RptName = "734"}
                    iTaskID = "734"
                Case "menuSummarySalesByCategoryItem"
                    frmChild = New frmRptSale_New With {.RptName = "SUMSALES_CATE_ITEM"}
                    iTaskID = "723"
                Case "menuSummarySalesByClassCategory"
                    frmChild = New frmRptSale_New With {.RptName = "SUMSALES_CLASS_CATE"}
                    iTaskID = "722"
                Case "menuSummarySalesByDateSalesNo"
                    frmChild = New frmRptSale_New With {.RptName = "SUMSALES_DATE_SALES"}
                    iTaskID = "721"
                Case "menuSummarySalesReportByDateSalesmanCategoryItem"
                    frmChild = New frmRptByDateBySalesByCategoryByItem_New With {.RptName = "SUMMARY_DAILY_SALES"}
                    iTaskID = "727"
                Case "menuSummarySalesRptBySalesmanCustomerItem"
                    frmChild = New frmRptSummarySalesByCustomer With {.RptName = "SALES_Cust_Item"}
                    iTaskID = "725"
                Case "menuSummaryStockBalanceBranchReport"
                    frmChild = New frmRptStockBalance_BranchNew With {.RptName = "SumStk"}
                    iTaskID = "7632"
                Case "menuSummaryStockBalanceByItem"
                    frmChild = New frmRptStockCardByVan_New With {.RptName = "SUM_STKBAL_ITEM_COST"}
                    iTaskID = "7615"
                Case "menuSummaryStockBalanceWarehouseReport_Warehouse"
                    frmChild = New frmRptStockBalance_WarehouseNew With {.RptName = "7625"}
                    iTaskID = "7625"
                Case "menuViewUserLogRpt"
                    frmChild = New frmViewUserLog
                    iTaskID = "7H"
                Case "mnuCustomerNameSoldInEachMonthReportBySalesman"
                    frmChild = New frmCustomSalesReportVisitting With {.OptionSelected = 3}
                    iTaskID = "785"
            End Select
            ' sender.Text is late bound, as in Show_ListView, and becomes both the window caption
            ' and the XPCaption text.
            If frmChild IsNot Nothing Then Show_MDIChild(frmChild, sender.Text, iTaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Screen_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Every form here except frmCooperate gets GroupID and a TaskID in its initializer, and the
    ''' same ID is passed again as iTaskID. Changing a screen's task ID means changing both strings.
    ''' </summary>
    Private Sub Screen_ImportExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            ExcelPivotExportTransactionDatapivotMenuItem.Click, ExportTransactionDataTextQADToolStripMenuItem.Click, menuCooperateUpdate.Click, menuExportMAC5.Click, _
            menuExportTransSQL.Click, menuExportTransText.Click, menuGBExport.Click, menuGBExportToTL.Click, menuImportExcel.Click, menuImportMasterSQL.Click, _
            menuImportMasterText.Click, menuReceiveHeadOffice.Click, menuSetPath.Click
        Dim frmChild As Form = Nothing
        Dim iTaskID As String = ""
        Try
            Select Case CType(sender, ToolStripItem).Name
                Case "ExcelPivotExportTransactionDatapivotMenuItem"
                    frmChild = New frmExportGB With {.GroupID = _GroupID, .TaskID = "8A"}
                    iTaskID = "8A"
                Case "ExportTransactionDataTextQADToolStripMenuItem"
                    frmChild = New frmExportTextQAD With {.GroupID = _GroupID, .TaskID = "89"}
                    iTaskID = "89"
                Case "menuCooperateUpdate"
                    ' frmCooperate gets no GroupID or TaskID; only the tool strip learns its task
                    ' ID "88".
                    frmChild = New frmCooperate
                    iTaskID = "88"
                Case "menuExportMAC5"
                    frmChild = New frmInterface_MAC5 With {.GroupID = _GroupID, .TaskID = "8B"}
                    iTaskID = "8B"
                Case "menuExportTransSQL"
                    frmChild = New frmExport_SQL With {.GroupID = _GroupID, .TaskID = "84"}
                    iTaskID = "84"
                Case "menuExportTransText"
                    frmChild = New frmExportText_Epicor With {.GroupID = _GroupID, .TaskID = "82"}
                    iTaskID = "82"
                Case "menuGBExport"
                    frmChild = New frmExportGB With {.GroupID = _GroupID, .TaskID = "8D"}
                    iTaskID = "8D"
                Case "menuGBExportToTL"
                    frmChild = New frmExport_To_TL With {.GroupID = _GroupID, .TaskID = "8C"}
                    iTaskID = "8C"
                Case "menuImportExcel"
                    frmChild = New frmImport_Excel With {.GroupID = _GroupID, .TaskID = "85"}
                    iTaskID = "85"
                Case "menuImportMasterSQL"
                    frmChild = New frmImport_SQL With {.GroupID = _GroupID, .TaskID = "83"}
                    iTaskID = "83"
                Case "menuImportMasterText"
                    frmChild = New frmImport_Text With {.GroupID = _GroupID, .TaskID = "81"}
                    iTaskID = "81"
                Case "menuReceiveHeadOffice"
                    ' frmImport_SQL also opens for menuImportMasterSQL with "83". The
                    ' receive-from-head-office item gives it "86", so the task ID is the only
                    ' difference this file passes.
                    frmChild = New frmImport_SQL With {.GroupID = _GroupID, .TaskID = "86"}
                    iTaskID = "86"
                Case "menuSetPath"
                    ' frmSysConfig opens from three menus: this one with "87", menuCompany with
                    ' "11" and menuConfiguration with "91".
                    frmChild = New frmSysConfig With {.GroupID = _GroupID, .TaskID = "87"}
                    iTaskID = "87"
            End Select
            If frmChild IsNot Nothing Then Show_MDIChild(frmChild, sender.Text, iTaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Screen_ImportExport", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A menu that holds a group of items shows them.
    ''' </summary>
    Private Sub ParentMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            ZCustomReportToolStripMenuItem.Click, childmenuDistributionReport.Click, childmenuReason.Click, childmenuSecurity.Click
        ' ShowDropDown opens the submenu on click as well as on hover.
        CType(sender, ToolStripMenuItem).ShowDropDown()
    End Sub

    ''' <summary>
    ''' The side bar's commands run their menu item, so its permission and the registration lock
    ''' hold for them too (a disabled item does not click).
    ''' </summary>
    Private Sub SideBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            c1cmdRFS.Click, c1cmdRFV.Click, c1cmdRTS.Click, c1cmdStockOnWarehouse.Click, c1cmdTBV.Click, c1cmdTTV.Click, cmdClearMessage.Click, _
            cmdCreateMessage.Click, cmdDiscountMaintain.Click, cmdMaintainOutstanding.Click, cmdSalesTarget.Click, cmdSyncInfo.Click, cmdUpdateCountStk.Click, _
            cmdViewPDATrans.Click
        ' Select Case True compares object references and the first matching Case wins. Each
        ' button maps to exactly one menu item, so adding a button means adding both a Handles
        ' entry and a Case.
        Try
            Select Case True
                Case sender Is c1cmdRFS : SideBar_Run(menuReceivedFromSupplier)
                Case sender Is c1cmdRFV : SideBar_Run(menuReturnFromVan)
                Case sender Is c1cmdRTS : SideBar_Run(menuReturnToSupplier)
                Case sender Is c1cmdStockOnWarehouse : SideBar_Run(menuStockWarehouse)
                Case sender Is c1cmdTBV : SideBar_Run(menuTransferBetweenVan)
                Case sender Is c1cmdTTV : SideBar_Run(menuTransferToVan)
                Case sender Is cmdClearMessage : SideBar_Run(menuClearMessage)
                Case sender Is cmdCreateMessage : SideBar_Run(menuCreateMessage)
                Case sender Is cmdDiscountMaintain : SideBar_Run(menuDiscountSetting)
                Case sender Is cmdMaintainOutstanding : SideBar_Run(menuMaintainOutstandingInvoice)
                Case sender Is cmdSalesTarget : SideBar_Run(menuSalesTarget)
                Case sender Is cmdSyncInfo : SideBar_Run(menuSyncInfo)
                Case sender Is cmdUpdateCountStk : SideBar_Run(menuUpdateCountStockOnVan)
                Case sender Is cmdViewPDATrans : SideBar_Run(menuViewPDATrans)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SideBar", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a menu item for the side bar only while it and every menu above it are enabled: the
    ''' registration lock disables the top menus, not their items.
    ''' </summary>
    Private Sub SideBar_Run(ByVal item As ToolStripItem)
        ' Example: for menuReceivedFromSupplier the loop checks the item, then the top menu that
        ' owns it, then reaches Nothing and clicks. If the top menu was disabled by the
        ' registration lock, the loop returns silently and nothing opens.
        Dim menuOwner As ToolStripItem = item
        While menuOwner IsNot Nothing
            If Not menuOwner.Enabled Then Exit Sub
            menuOwner = menuOwner.OwnerItem
        End While
        ' PerformClick raises the item's Click, so the screen opens through the same Screen_ or
        ' StockDocument_ handler as a menu click, with this item as sender.
        item.PerformClick()
    End Sub

    Private Sub Screen_MasterData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            menu1KTransport.Click, menuCompany.Click, menuExpense.Click, menuRange.Click, menuSuperSKU.Click, menuSurvey.Click
        Dim frmChild As Form = Nothing
        Dim iTaskID As String = ""
        Try
            Select Case CType(sender, ToolStripItem).Name
                Case "menu1KTransport"
                    ' Reused screens keep the GroupID, TaskID and Parent_Menu from the click that
                    ' created them. Only after the form is disposed, for example by log off
                    ' closing it, does a click build a new one with the current _GroupID.
                    If FormEntryTransport Is Nothing OrElse FormEntryTransport.IsDisposed Then FormEntryTransport = New frmEntryTransport With {.GroupID = _GroupID, .TaskID = "1K"}
                    frmChild = FormEntryTransport
                    iTaskID = "1K"
                Case "menuCompany"
                    ' frmSysConfig and frmEntrySuperSKU are built new on each click, so repeated
                    ' clicks open more windows, while the other four cases reuse their field.
                    frmChild = New frmSysConfig With {.GroupID = _GroupID, .TaskID = "11"}
                    iTaskID = "11"
                Case "menuExpense"
                    If FormExpenseMaster Is Nothing OrElse FormExpenseMaster.IsDisposed Then FormExpenseMaster = New frmExpenseMaster With {.GroupID = _GroupID, .TaskID = "1G"}
                    frmChild = FormExpenseMaster
                    iTaskID = "1G"
                Case "menuRange"
                    If FormMaintainRange Is Nothing OrElse FormMaintainRange.IsDisposed Then FormMaintainRange = New frmMaintainRange With {.GroupID = _GroupID, .TaskID = "1H"}
                    frmChild = FormMaintainRange
                    iTaskID = "1H"
                Case "menuSuperSKU"
                    frmChild = New frmEntrySuperSKU With {.GroupID = _GroupID, .TaskID = "175"}
                    iTaskID = "175"
                Case "menuSurvey"
                    If FormMaintainSurvey Is Nothing OrElse FormMaintainSurvey.IsDisposed Then FormMaintainSurvey = New frmMaintainSurveyMaster With {.GroupID = _GroupID, .TaskID = "1I"}
                    frmChild = FormMaintainSurvey
                    iTaskID = "1I"
            End Select
            If frmChild IsNot Nothing Then Show_MDIChild(frmChild, sender.Text, iTaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Screen_MasterData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Master data menus list their records in frmListView.
    ''' </summary>
    Private Sub MasterList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            menuActivity.Click, menuAmphur.Click, menuArea.Click, menuAttribute.Click, menuBank.Click, menuBranch.Click, menuBudget.Click, menuCategory.Click, _
            menuClass.Click, menuCompanyAccount.Click, menuCoupon.Click, menuCustomer.Click, menuEmployee.Click, menuGroupOfPromotion.Click, menuIssue.Click, _
            menuItem.Click, menuMustSellProduct.Click, menuPosition.Click, menuProductGroup.Click, menuProvince.Click, menuRefundType.Click, menuRegion.Click, _
            menuSales.Click, menuShopType.Click, menuSupplier.Click, menuToNonVisit.Click, menuTripGroup.Click, menuUnit.Click, menuVan.Click, menuWarehouse.Click
        Try
            ' Each Case passes three things: a list name, a task ID and the sender, whose Text
            ' becomes the list's caption.
            Select Case CType(sender, ToolStripItem).Name
                Case "menuActivity"
                    ' The first argument becomes gListViewName and the list view's Tag verbatim.
                    ' Names with spaces, such as "Company Bank Account" or "Reason To Non-Visit",
                    ' are passed as written.
                    Show_ListView("Activity", "1E", sender)
                Case "menuAmphur"
                    Show_ListView("Amphur", "1A5", sender)
                Case "menuArea"
                    Show_ListView("Area", "1A3", sender)
                Case "menuAttribute"
                    Show_ListView("Attribute", "19", sender)
                Case "menuBank"
                    Show_ListView("Bank", "1D", sender)
                Case "menuBranch"
                    Show_ListView("Branch", "13", sender)
                Case "menuBudget"
                    Show_ListView("Budget", "251", sender)
                Case "menuCategory"
                    Show_ListView("Category", "172", sender)
                Case "menuClass"
                    Show_ListView("Class", "171", sender)
                Case "menuCompanyAccount"
                    Show_ListView("Company Bank Account", "12", sender)
                Case "menuCoupon"
                    Show_ListView("Coupon", "1F", sender)
                Case "menuCustomer"
                    Show_ListView("Customer", "1A7", sender)
                Case "menuEmployee"
                    Show_ListView("Employee", "182", sender)
                Case "menuGroupOfPromotion"
                    Show_ListView("Group of Product", "252", sender)
                Case "menuIssue"
                    Show_ListView("Issue Master", "1J", sender)
                Case "menuItem"
                    Show_ListView("Product", "174", sender)
                Case "menuMustSellProduct"
                    Show_ListView("Reason To not selling the Must Sell Product", "1C2", sender)
                Case "menuPosition"
                    Show_ListView("Position", "181", sender)
                Case "menuProductGroup"
                    Show_ListView("Group Sales Product", "176", sender)
                Case "menuProvince"
                    Show_ListView("Province", "1A4", sender)
                Case "menuRefundType"
                    Show_ListView("RefundType", "1B", sender)
                Case "menuRegion"
                    Show_ListView("Region", "1A2", sender)
                Case "menuSales"
                    Show_ListView("Sales", "183", sender)
                Case "menuShopType"
                    Show_ListView("ShopType", "1A1", sender)
                Case "menuSupplier"
                    Show_ListView("Supplier", "16", sender)
                Case "menuToNonVisit"
                    Show_ListView("Reason To Non-Visit", "1C1", sender)
                Case "menuTripGroup"
                    Show_ListView("Trip Group", "1A6", sender)
                Case "menuUnit"
                    Show_ListView("Unit", "173", sender)
                Case "menuVan"
                    Show_ListView("Van", "15", sender)
                Case "menuWarehouse"
                    Show_ListView("Warehouse", "14", sender)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "MasterList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Document menus open their screen through CreateAndShowVanStockEntryForm.
    ''' </summary>
    Private Sub StockDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            menuAdjustStock.Click, menuCreateCN.Click, menuCreateFromOrderBooking.Click, menuCreateIR.Click, menuCreateInvoice.Click, menuCreatePayment.Click, _
            menuCreatePurchaseOrder.Click, menuMaintainTransport.Click, menuReceivedFromSupplier.Click, menuReturnFromVan.Click, menuReturnToSupplier.Click, _
            menuStockAdjustWarehouse.Click, menuTransferBetweenVan.Click, menuTransferToVan.Click
        Try
            ' Document screens are created through CreateAndShowVanStockEntryForm with a key, a
            ' task ID and the caption, instead of through Show_MDIChild. The keys are not the form
            ' names; "ReceivedSupplier" goes with frmGoodsReceivedSupplier in the tool button
            ' cases.
            Select Case CType(sender, ToolStripItem).Name
                Case "menuAdjustStock"
                    CreateAndShowVanStockEntryForm("AdjustStock", "46", sender.Text)
                    ' Set_ToolStrip_Button runs after the screen is shown, so this task's setting
                    ' comes after the argument-less call from MdiChildActivate, as in
                    ' Show_ListView.
                    Set_ToolStrip_Button("46")
                Case "menuCreateCN"
                    CreateAndShowVanStockEntryForm("CreateFromCN", "33", sender.Text)
                    Set_ToolStrip_Button("33")
                Case "menuCreateFromOrderBooking"
                    CreateAndShowVanStockEntryForm("CreateFromOrderBooking", "32", sender.Text)
                    Set_ToolStrip_Button("32")
                Case "menuCreateIR"
                    CreateAndShowVanStockEntryForm("CreateIR", "39", sender.Text)
                    Set_ToolStrip_Button("39")
                Case "menuCreateInvoice"
                    CreateAndShowVanStockEntryForm("CreateInvoice", "35", sender.Text)
                    Set_ToolStrip_Button("35")
                Case "menuCreatePayment"
                    CreateAndShowVanStockEntryForm("CreatePayment", "37", sender.Text)
                    Set_ToolStrip_Button("37")
                Case "menuCreatePurchaseOrder"
                    CreateAndShowVanStockEntryForm("PurchaseOrder", "34", sender.Text)
                    Set_ToolStrip_Button("34")
                Case "menuMaintainTransport"
                    CreateAndShowVanStockEntryForm("CreateTransport", "36", sender.Text)
                    Set_ToolStrip_Button("36")
                Case "menuReceivedFromSupplier"
                    CreateAndShowVanStockEntryForm("ReceivedSupplier", "41", sender.Text)
                    Set_ToolStrip_Button("41")
                Case "menuReturnFromVan"
                    CreateAndShowVanStockEntryForm("ReturnFromVan", "45", sender.Text)
                    Set_ToolStrip_Button("45")
                Case "menuReturnToSupplier"
                    CreateAndShowVanStockEntryForm("ReturnSupplier", "42", sender.Text)
                    Set_ToolStrip_Button("42")
                Case "menuStockAdjustWarehouse"
                    CreateAndShowVanStockEntryForm("AdjustStockWarehouse", "47", sender.Text)
                    Set_ToolStrip_Button("47")
                Case "menuTransferBetweenVan"
                    CreateAndShowVanStockEntryForm("TransferBetweenVan", "44", sender.Text)
                    Set_ToolStrip_Button("44")
                Case "menuTransferToVan"
                    CreateAndShowVanStockEntryForm("TransferToVan", "43", sender.Text)
                    Set_ToolStrip_Button("43")
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StockDocument", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Screen_Setting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            menuClearMessage.Click, menuComboSetPromotion.Click, menuCreateMessage.Click, menuDirectShipByGroup.Click, menuDirectShipByItem.Click, _
            menuDiscountByGroup.Click, menuDiscountByItem.Click, menuDiscountSetting.Click, menuFreeByGroup.Click, menuFreeByItem.Click, menuFreeSpecialTarget.Click, _
            menuGenerateAccumulatePurchase.Click, menuGenerateCallCard.Click, menuGroupPriceList.Click, menuPointByGroup.Click, menuPointByItem.Click, _
            menuPromotionEffective.Click, menuPromotionPriceList.Click, menuPurchaseByGroup.Click, menuPurchaseByItem.Click, menuRewardProm.Click, _
            menuSalesTarget.Click, menuTripSchedule.Click, menuViewAccumulate.Click
        Dim frmChild As Form = Nothing
        Dim iTaskID As String = ""
        Try
            ' The forms reused through a field keep the values from the click that created them.
            ' frmSetupProm and the generate and view screens are built new on each click.
            Select Case CType(sender, ToolStripItem).Name
                Case "menuClearMessage"
                    If FormClearBroadcast Is Nothing OrElse FormClearBroadcast.IsDisposed Then FormClearBroadcast = New frmClearBroadcast With {.GroupID = _GroupID, .TaskID = "242", .Parent_Menu = _OwnerText(sender)}
                    frmChild = FormClearBroadcast
                    iTaskID = "242"
                Case "menuComboSetPromotion"
                    ' The combo-set list is created with no GroupID, TaskID or Parent_Menu. Only
                    ' the tool strip receives its task ID "25A".
                    If fComboSetListView Is Nothing OrElse fComboSetListView.IsDisposed Then fComboSetListView = New frmComboSetListView
                    frmChild = fComboSetListView
                    iTaskID = "25A"
                Case "menuCreateMessage"
                    If FormBroadcast Is Nothing OrElse FormBroadcast.IsDisposed Then FormBroadcast = New frmBroadCast_Ver1 With {.GroupID = _GroupID, .TaskID = "241", .Parent_Menu = _OwnerText(sender)}
                    frmChild = FormBroadcast
                    iTaskID = "241"
                Case "menuDirectShipByGroup"
                    ' Eleven items open frmSetupProm. Besides TaskID and caption, they differ only
                    ' by the three-letter PromotionType code, passed as written, and the menu
                    ' above each item goes to Parent_Menu.
                    frmChild = New frmSetupProm With {.GroupID = _GroupID, .TaskID = "258", .PromotionType = "DSG", .Parent_Menu = _OwnerText(sender)}
                    iTaskID = "258"
                Case "menuDirectShipByItem"
                    frmChild = New frmSetupProm With {.GroupID = _GroupID, .TaskID = "257", .PromotionType = "DSI", .Parent_Menu = _OwnerText(sender)}
                    iTaskID = "257"
                Case "menuDiscountByGroup"
                    frmChild = New frmSetupProm With {.GroupID = _GroupID, .TaskID = "255", .PromotionType = "DCG", .Parent_Menu = _OwnerText(sender)}
                    iTaskID = "255"
                Case "menuDiscountByItem"
                    frmChild = New frmSetupProm With {.GroupID = _GroupID, .TaskID = "253", .PromotionType = "DCI", .Parent_Menu = _OwnerText(sender)}
                    iTaskID = "253"
                Case "menuDiscountSetting"
                    If FormDiscMaintain Is Nothing OrElse FormDiscMaintain.IsDisposed Then FormDiscMaintain = New frmBillDiscountMaintain With {.GroupID = _GroupID, .TaskID = "27"}
                    frmChild = FormDiscMaintain
                    iTaskID = "27"
                Case "menuFreeByGroup"
                    frmChild = New frmSetupProm With {.GroupID = _GroupID, .TaskID = "256", .PromotionType = "FRG", .Parent_Menu = _OwnerText(sender)}
                    iTaskID = "256"
                Case "menuFreeByItem"
                    frmChild = New frmSetupProm With {.GroupID = _GroupID, .TaskID = "254", .PromotionType = "FRI", .Parent_Menu = _OwnerText(sender)}
                    iTaskID = "254"
                Case "menuFreeSpecialTarget"
                    If FormPromTarget Is Nothing OrElse FormPromTarget.IsDisposed Then FormPromTarget = New frmFreeSPTarget With {.GroupID = _GroupID, .TaskID = "28"}
                    frmChild = FormPromTarget
                    iTaskID = "28"
                Case "menuGenerateAccumulatePurchase"
                    ' These two generate screens and the promotion-effective screen get TaskID ""
                    ' and leave iTaskID empty, so Set_ToolStrip_Button receives "".
                    frmChild = New frmGenerateAccumulate With {.GroupID = _GroupID, .TaskID = ""}
                Case "menuGenerateCallCard"
                    frmChild = New frmGenerateData_New With {.GroupID = _GroupID, .TaskID = ""}
                Case "menuGroupPriceList"
                    If FormGroupPriceList Is Nothing OrElse FormGroupPriceList.IsDisposed Then FormGroupPriceList = New frmGroupPriceList With {.GroupID = _GroupID, .TaskID = "22"}
                    frmChild = FormGroupPriceList
                    iTaskID = "22"
                Case "menuPointByGroup"
                    frmChild = New frmSetupProm With {.GroupID = _GroupID, .TaskID = "264", .PromotionType = "POG", .Parent_Menu = _OwnerText(sender)}
                    iTaskID = "264"
                Case "menuPointByItem"
                    frmChild = New frmSetupProm With {.GroupID = _GroupID, .TaskID = "263", .PromotionType = "POI", .Parent_Menu = _OwnerText(sender)}
                    iTaskID = "263"
                Case "menuPromotionEffective"
                    ' The only frmSetupProm case with an empty TaskID; iTaskID also stays "" here.
                    frmChild = New frmSetupProm With {.GroupID = _GroupID, .TaskID = "", .PromotionType = "PPS", .Parent_Menu = _OwnerText(sender)}
                Case "menuPromotionPriceList"
                    frmChild = New frmSetupProm With {.GroupID = _GroupID, .TaskID = "259", .PromotionType = "PPL", .Parent_Menu = _OwnerText(sender)}
                    iTaskID = "259"
                Case "menuPurchaseByGroup"
                    frmChild = New frmSetupProm With {.GroupID = _GroupID, .TaskID = "262", .PromotionType = "PUG", .Parent_Menu = _OwnerText(sender)}
                    iTaskID = "262"
                Case "menuPurchaseByItem"
                    frmChild = New frmSetupProm With {.GroupID = _GroupID, .TaskID = "261", .PromotionType = "PUI", .Parent_Menu = _OwnerText(sender)}
                    iTaskID = "261"
                Case "menuRewardProm"
                    If FormRewardProm Is Nothing OrElse FormRewardProm.IsDisposed Then FormRewardProm = New frmRewardPromotion With {.GroupID = _GroupID, .TaskID = "29"}
                    frmChild = FormRewardProm
                    iTaskID = "29"
                Case "menuSalesTarget"
                    If FormSalesTarget Is Nothing OrElse FormSalesTarget.IsDisposed Then FormSalesTarget = New frmTarget With {.GroupID = _GroupID, .TaskID = "23"}
                    frmChild = FormSalesTarget
                    iTaskID = "23"
                Case "menuTripSchedule"
                    If FormTripSchedule Is Nothing OrElse FormTripSchedule.IsDisposed Then FormTripSchedule = New frmMaintainTripScheduleNew With {.GroupID = _GroupID, .TaskID = "21"}
                    frmChild = FormTripSchedule
                    iTaskID = "21"
                Case "menuViewAccumulate"
                    frmChild = New frmViewAccumulate With {.GroupID = _GroupID, .TaskID = "2A"}
                    iTaskID = "2A"
            End Select
            If frmChild IsNot Nothing Then Show_MDIChild(frmChild, sender.Text, iTaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Screen_Setting", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Screen_SystemSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            menuConfiguration.Click, menuDocumentNumber.Click, menuGroupAccount.Click, menuUserAccount.Click
        Dim frmChild As Form = Nothing
        Dim iTaskID As String = ""
        Try
            Select Case CType(sender, ToolStripItem).Name
                Case "menuConfiguration"
                    frmChild = New frmSysConfig With {.GroupID = _GroupID, .TaskID = "91"}
                    iTaskID = "91"
                Case "menuDocumentNumber"
                    frmChild = New frmMaintainRunning With {.GroupID = _GroupID, .TaskID = "92"}
                    iTaskID = "92"
                Case "menuGroupAccount"
                    ' frmGroupAccount takes the login group as LoginGroupID, while every other
                    ' screen in this handler takes GroupID.
                    If FormGroupAccount Is Nothing OrElse FormGroupAccount.IsDisposed Then FormGroupAccount = New frmGroupAccount With {.LoginGroupID = _GroupID, .TaskID = "931", .Parent_Menu = _OwnerText(sender)}
                    frmChild = FormGroupAccount
                    iTaskID = "931"
                Case "menuUserAccount"
                    If FormUserAccount Is Nothing OrElse FormUserAccount.IsDisposed Then FormUserAccount = New frmUserAccount With {.GroupID = _GroupID, .TaskID = "932", .Parent_Menu = _OwnerText(sender)}
                    frmChild = FormUserAccount
                    iTaskID = "932"
            End Select
            If frmChild IsNot Nothing Then Show_MDIChild(frmChild, sender.Text, iTaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Screen_SystemSetting", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Screen_Transaction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            menuEndDaily.Click, menuGPSApproved.Click, menuSyncInfo.Click, menuUpdateCountStockOnVan.Click, menuUpdateCustomerGPS.Click, menuViewPDATrans.Click, _
            menuViewPhoto.Click, menuViewPriceRequest.Click, menuViewSalesMessage.Click
        Dim frmChild As Form = Nothing
        Dim iTaskID As String = ""
        Try
            Select Case CType(sender, ToolStripItem).Name
                Case "menuEndDaily"
                    ' frmGenerateData opens here with TaskID "", and from menuGenerate in
                    ' Screen_GenerateData_Click with "61".
                    frmChild = New frmGenerateData With {.GroupID = _GroupID, .TaskID = ""}
                Case "menuGPSApproved"
                    frmChild = New frmGPSApproved With {.GroupID = _GroupID, .TaskID = "58"}
                    iTaskID = "58"
                Case "menuSyncInfo"
                    frmChild = New frmSyncInfo With {.GroupID = _GroupID, .TaskID = "56"}
                    iTaskID = "56"
                Case "menuUpdateCountStockOnVan"
                    frmChild = New frmUpdateCountStockOnVan With {.GroupID = _GroupID, .TaskID = "55"}
                    iTaskID = "55"
                Case "menuUpdateCustomerGPS"
                    frmChild = New frmCustomerGPSUpdatebySales With {.GroupID = _GroupID, .TaskID = "54"}
                    iTaskID = "54"
                Case "menuViewPDATrans"
                    frmChild = New frmViewTransaction With {.GroupID = _GroupID, .TaskID = "51"}
                    iTaskID = "51"
                Case "menuViewPhoto"
                    frmChild = New frmViewPhoto With {.GroupID = _GroupID, .TaskID = "57"}
                    iTaskID = "57"
                Case "menuViewPriceRequest"
                    frmChild = New frmViewPriceRequest With {.GroupID = _GroupID, .TaskID = "52"}
                    iTaskID = "52"
                Case "menuViewSalesMessage"
                    ' frmSalesMsg gets no GroupID or TaskID in its initializer; task "53" reaches
                    ' only the tool strip.
                    frmChild = New frmSalesMsg
                    iTaskID = "53"
            End Select
            If frmChild IsNot Nothing Then Show_MDIChild(frmChild, sender.Text, iTaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Screen_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Screen_GenerateData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            menuFullDownloadData.Click, menuGenerate.Click
        Dim frmChild As Form = Nothing
        Dim iTaskID As String = ""
        Try
            Select Case CType(sender, ToolStripItem).Name
                Case "menuFullDownloadData"
                    ' frmGenerateData_New also opens from menuGenerateCallCard with TaskID "".
                    ' Here it gets "62".
                    frmChild = New frmGenerateData_New With {.GroupID = _GroupID, .TaskID = "62"}
                    iTaskID = "62"
                Case "menuGenerate"
                    frmChild = New frmGenerateData With {.GroupID = _GroupID, .TaskID = "61"}
                    iTaskID = "61"
            End Select
            If frmChild IsNot Nothing Then Show_MDIChild(frmChild, sender.Text, iTaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Screen_GenerateData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Screen_Maintain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            menuMaintainOutstandingInvoice.Click
        Dim frmChild As Form = Nothing
        Dim iTaskID As String = ""
        Try
            Select Case CType(sender, ToolStripItem).Name
                Case "menuMaintainOutstandingInvoice"
                    ' A single Case. The side bar's cmdMaintainOutstanding reaches it through
                    ' menuMaintainOutstandingInvoice, so the same permission check applies to
                    ' both.
                    frmChild = New frmMaintainOutstanding With {.GroupID = _GroupID, .TaskID = "31"}
                    iTaskID = "31"
            End Select
            If frmChild IsNot Nothing Then Show_MDIChild(frmChild, sender.Text, iTaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Screen_Maintain", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Screen_Inventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            menuStockWarehouse.Click
        Dim frmChild As Form = Nothing
        Dim iTaskID As String = ""
        Try
            Select Case CType(sender, ToolStripItem).Name
                Case "menuStockWarehouse"
                    ' Built with no GroupID or TaskID. Besides opening from this menu, the side
                    ' bar's c1cmdStockOnWarehouse reaches it through menuStockWarehouse and gets
                    ' this same instance.
                    If FormStockWH Is Nothing OrElse FormStockWH.IsDisposed Then FormStockWH = New frmListStockOnWarehouse
                    frmChild = FormStockWH
                    iTaskID = "48"
            End Select
            If frmChild IsNot Nothing Then Show_MDIChild(frmChild, sender.Text, iTaskID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Screen_Inventory", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
