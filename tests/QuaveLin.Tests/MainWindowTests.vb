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
            Dim main = LoggedInMainWindow()
            Assert.Equal("ADMIN", main.GroupID)
            Try
                ' Shown, so that the screen's Load runs too (behind the registration lock, which
                ' locks the top menus and not their items).
                main.Show()
                boxes.Texts.Clear()
                Dim menuItem = CType(main.GetType().GetField("_" & item, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase).GetValue(main), ToolStripMenuItem)
                menuItem.PerformClick()
                Assert.True(main.MdiChildren.Any(Function(f) f.GetType().Name = screen), String.Join(" | ", boxes.Texts))
            Finally
                main.Dispose()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A side-bar command runs its menu item, and not while the registration lock has locked the
    ''' item's top menu.
    ''' </summary>
    <Fact>
    Public Sub Side_bar_command_keeps_to_the_registration_lock()
        Using boxes As New MessageBoxes
            Dim main = LoggedInMainWindow()
            Assert.Equal("ADMIN", main.GroupID)
            Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Try
                main.GetType().GetMethod("Disable_MainMenu_by_Register", flags).Invoke(main, Nothing)
                main.GetType().GetMethod("SideBar_Click", flags).Invoke(main, {main.c1cmdRFS, EventArgs.Empty})
                Assert.Empty(main.MdiChildren)
                main.MainMenuInventory.Enabled = True
                main.GetType().GetMethod("SideBar_Click", flags).Invoke(main, {main.c1cmdRFS, EventArgs.Empty})
                Assert.True(main.MdiChildren.Any(Function(f) TypeOf f Is frmGoodsReceivedSupplier), String.Join(" | ", boxes.Texts))
            Finally
                main.Dispose()
            End Try
        End Using
    End Sub
End Class
