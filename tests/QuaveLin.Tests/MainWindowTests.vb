''' <summary>
''' The main window's menus: one item of each top menu, clicked through the window's own handler,
''' opens its screen as a child of the main window.
''' </summary>
<Collection("Database")>
Public Class MainWindowTests
    <Theory>
    <InlineData("menuBranch", "frmListView")>
    <InlineData("menuSalesTarget", "frmTarget")>
    <InlineData("menuCreateInvoice", "frmCreateInvoice")>
    <InlineData("menuReceivedFromSupplier", "frmGoodsReceivedSupplier")>
    <InlineData("menuViewPDATrans", "frmViewTransaction")>
    <InlineData("menuGenerate", "frmGenerateData")>
    <InlineData("menuViewUserLogRpt", "frmViewUserLog")>
    <InlineData("menuSetPath", "frmSysConfig")>
    <InlineData("menuGroupAccount", "frmGroupAccount")>
    Public Sub Menu_item_opens_its_screen(ByVal item As String, ByVal screen As String)
        Using boxes As New MessageBoxes
            ' The seeded user logs in first, as DataModule.Main has it before the main window.
            Dim login As New frmLogin
            login.txtUserID.Text = "admin"
            login.txtPassword.Text = "admin"
            login.btnLogin.PerformClick()
            Dim main As New frmMDIMain With {.GroupID = login.GroupID, .UserID = login.UserID}
            Try
                Dim menuItem = CType(main.GetType().GetField("_" & item, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase).GetValue(main), ToolStripMenuItem)
                menuItem.PerformClick()
                Assert.True(main.MdiChildren.Any(Function(f) f.GetType().Name = screen), String.Join(" | ", boxes.Texts))
            Finally
                main.Dispose()
            End Try
        End Using
    End Sub
End Class
