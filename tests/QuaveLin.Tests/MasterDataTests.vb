Imports System.Reflection

''' <summary>
''' The master data of menu 1 through frmListView and the entry screens it opens, against the
''' database that DatabaseFixture makes: a record entered, edited and deleted from its list, a
''' required field left empty, and the mix product lines of frmEntryMixProduct.
''' </summary>
<Collection("Database")>
Public Class MasterDataTests

    ''' <summary>
    ''' One instance serves every test in this class.
    ''' </summary>
    Private Shared ReadOnly _Db As New Db

    ''' <summary>
    ''' Fills the entry screen that the list opens as a dialog once it shows, presses its Save, and
    ''' answers the delete question with Yes.
    ''' </summary>
    Private Class Dialogs
        Implements IDisposable
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread, so it keeps ticking inside the modal loop
        ''' of a dialog that the list shows and waits on.
        ''' </summary>
        Private WithEvents _Timer As New Timer With {.Interval = 50}
        ''' <summary>
        ''' Set by a test before the action that opens the entry screen. It fills one dialog, then
        ''' is cleared.
        ''' </summary>
        Public Fill As Action(Of Form)
        ''' <summary>
        ''' The dialogs seen on an earlier tick. A dialog is filled only on the second tick that
        ''' finds it.
        ''' </summary>
        Private ReadOnly _Seen As New HashSet(Of Form)

        Public Sub New()
            _Timer.Start()
        End Sub

        Private Sub _Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _Timer.Tick
            ' ToList copies the open forms first, because closing a form while enumerating
            ' Application.OpenForms would change the collection under the loop.
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                ' Only a visible modal form can be the entry dialog or the question box the list
                ' is waiting on.
                If Not (f.Modal AndAlso f.Visible) Then Continue For
                If f.GetType().Name = "MessageBoxForm" Then
                    Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                    ' Yes answers the delete question. Any other box is left for MessageBoxes to
                    ' close.
                    If CStr(fi?.GetValue(f)).Contains("delete") Then f.DialogResult = DialogResult.Yes
                ElseIf Fill IsNot Nothing AndAlso Not _Seen.Add(f) Then
                    ' Filled from the tick after the one that first sees it, when its Load has run.
                    Dim act = Fill : Fill = Nothing
                    ' BeginInvoke queues the fill and Save to run after this tick returns, inside
                    ' the dialog's own message loop. Copying Fill into act and clearing it stops a
                    ' later tick from filling the dialog again.
                    f.BeginInvoke(Sub()
                                      act(f)
                                      ' Every entry screen used here names its save button
                                      ' btnSave, and the search reaches nested containers.
                                      CType(f.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                      ' A save that did not go through leaves the dialog open: close it, so the test fails rather than waits.
                                      If f.Visible Then f.Close()
                                  End Sub)
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stopping before disposing ends the ticks, so no tick handles forms after the test's
            ' Using block.
            _Timer.Stop()
            _Timer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' The shared declarations are set only when still empty, so the first test creates them and
    ''' later tests reuse them. This constructor runs before every test.
    ''' </summary>
    Public Sub New(ByVal fixture As DatabaseFixture)
        If mDeclaration.FormMDIMain Is Nothing Then mDeclaration.FormMDIMain = New frmMDIMain With {.UserID = "admin", .GroupID = "ADMIN"}
        If mDeclaration.UserLOGObj Is Nothing Then mDeclaration.UserLOGObj = New UserLog
        If mDeclaration.SysConfObj Is Nothing Then mDeclaration.SysConfObj = New SysConf
        _Db.Clear("Class", "Category", "MixItem", "Item", "Unit")
    End Sub

    ''' <summary>The Class list (171) as the main window opens it, with the seeded group's rights.</summary>
    Private Shared Function ClassList() As frmListView
        ' The list reads the global gListViewName as well as its Tag, so both name the Class list
        ' before the form is made.
        gListViewName = "Class"
        ' TaskID 171 with group ADMIN gives the seeded group's rights on this list.
        Dim lv As New frmListView With {.Text = "171. Class", .Tag = "Class", .GroupID = "ADMIN", .TaskID = "171"}
        ' Showing runs the list's Load, which fills ViewGrid.
        lv.Show()
        Return lv
    End Function

    Private Shared Function Cell(ByVal lv As frmListView, ByVal col As Integer) As String
        ' The last row of ViewGrid. Row 0 is a header row: after the only class is deleted,
        ' Rows.Count is 1.
        Return CStr(lv.ViewGrid(lv.ViewGrid.Rows.Count - 1, col))
    End Function

    <Fact>
    Public Sub Class_entered_from_the_list_is_saved_and_listed()
        ' Dialogs fills and saves the entry screen and answers the delete question. MessageBoxes
        ' closes and records any other box.
        Using boxes As New MessageBoxes, dlg As New Dialogs
            Dim lv = ClassList()
            ' Fill must be set before NewEntry, because NewEntry shows the entry screen modally
            ' and returns only once the screen closes.
            dlg.Fill = Sub(f As Form)
                           CType(f, frmEntryClass).txtClassCode.Text = "C10"
                           CType(f, frmEntryClass).txtClassName.Text = "Drinks"
                       End Sub
            lv.NewEntry("New")
            ' The constructor emptied Class, so the new class is the only data row and therefore
            ' the last.
            Assert.Equal("C10", Cell(lv, 0))
            Assert.Equal("Drinks", Cell(lv, 1))
            lv.Close()
        End Using
        ' Read from the table after the list is closed, so the row was written and not only shown.
        Assert.Equal("Drinks", CStr(_Db.Value("SELECT ClassName FROM Class WHERE ClassCode = 'C10'")))
    End Sub

    <Fact>
    Public Sub Class_edited_from_the_list_keeps_the_change()
        _Db.Run("INSERT INTO Class(ClassCode,ClassName) VALUES('C20','Snacks')")
        Using boxes As New MessageBoxes, dlg As New Dialogs
            Dim lv = ClassList()
            ' Selects C20, the last and only data row, as the row to edit.
            lv.ViewGrid.Row = lv.ViewGrid.Rows.Count - 1
            Dim codeLocked As Boolean
            dlg.Fill = Sub(f As Form)
                           ' Read inside the dialog, where an edit must lock the code.
                           codeLocked = Not CType(f, frmEntryClass).txtClassCode.Enabled
                           CType(f, frmEntryClass).txtClassName.Text = "Dry snacks"
                       End Sub
            lv.NewEntry("Edit")
            Assert.True(codeLocked)
            Assert.Equal("Dry snacks", Cell(lv, 1))
            lv.Close()
        End Using
        Assert.Equal("Dry snacks", CStr(_Db.Value("SELECT ClassName FROM Class WHERE ClassCode = 'C20'")))
    End Sub

    <Fact>
    Public Sub Class_deleted_from_the_list_is_gone()
        _Db.Run("INSERT INTO Class(ClassCode,ClassName) VALUES('C30','Frozen')")
        Using boxes As New MessageBoxes, dlg As New Dialogs
            Dim lv = ClassList()
            lv.ViewGrid.Row = lv.ViewGrid.Rows.Count - 1
            ' Dialogs answers the delete question with Yes.
            lv.DeleteEntry()
            ' Only the header row is left.
            Assert.Equal(1, lv.ViewGrid.Rows.Count)
            lv.Close()
        End Using
        Assert.Equal(0, CV.Integer(_Db.Value("SELECT COUNT(*) FROM Class WHERE ClassCode = 'C30'")))
    End Sub

    ''' <summary>Types the keyword into the search's InputBox and presses OK.</summary>
    Private Shared Function Searching(ByVal keyword As String) As Timer
        ' Returned to the caller, whose Using block stops it once the search is done.
        Dim answer As New Timer With {.Interval = 50}
        AddHandler answer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        ' The first TextBox placed directly on the form is the
                                        ' input box's text field.
                                        Dim box = f.Controls.OfType(Of TextBox).FirstOrDefault()
                                        ' Setting DialogResult on a modal form closes it, handing
                                        ' the keyword back to the search.
                                        If f.Modal AndAlso f.Visible AndAlso box IsNot Nothing Then box.Text = keyword : f.DialogResult = DialogResult.OK
                                    Next
                                End Sub
        answer.Start()
        Return answer
    End Function

    <Fact>
    Public Sub Class_list_search_with_a_star_in_the_keyword_finds_the_name()
        _Db.Run("INSERT INTO Class(ClassCode,ClassName) VALUES('C40','Cans 6*330ml'),('C41','Bottles')")
        Using boxes As New MessageBoxes, answer As Timer = Searching("6*330")
            Dim lv = ClassList()
            ' The True argument is passed through. The search asks for its keyword through the
            ' input box that the timer answers.
            lv.SearchFilterListView(True)
            ' Two rows: the header and C40. Bottles is not found with this keyword.
            Assert.Equal(2, lv.ViewGrid.Rows.Count)
            Assert.Equal("C40", Cell(lv, 0))
            lv.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Region_list_search_finds_a_region_by_its_name()
        _Db.Clear("Region")
        _Db.Run("INSERT INTO Region(RegionCode,RegionDesc) VALUES('R1','North'),('R2','South')")
        Using boxes As New MessageBoxes, answer As Timer = Searching("Sou")
            gListViewName = "Region"
            ' Opened like the Class list, with its own global name, tag and task.
            Dim lv As New frmListView With {.Text = "1A2. Region", .Tag = "Region", .GroupID = "ADMIN", .TaskID = "1A2"}
            lv.Show()
            lv.SearchFilterListView(True)
            Assert.Equal(2, lv.ViewGrid.Rows.Count)
            Assert.Equal("R2", Cell(lv, 0))
            lv.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Group_of_sales_product_with_no_products_deleted_from_the_list_is_gone()
        ' ProductGroup is not among the tables the constructor clears, so only this code is
        ' removed before the insert.
        _Db.Run("DELETE FROM ProductGroup WHERE GroupCode = 'G176'")
        _Db.Run("INSERT INTO ProductGroup(GroupCode,GroupDesc) VALUES('G176','Empty group')")
        Using boxes As New MessageBoxes, dlg As New Dialogs
            gListViewName = "Group Sales Product"
            Dim lv As New frmListView With {.Text = "176. Group of sales product", .Tag = "Group Sales Product", .GroupID = "ADMIN", .TaskID = "176"}
            lv.Show()
            ' Selects G176's row. FindRow gives -1 when no row holds the code, which is what the
            ' assert below checks after the delete.
            lv.ViewGrid.Row = lv.ViewGrid.FindRow("G176", 1, 0, False, True, False)
            lv.DeleteEntry()
            Assert.Equal(-1, lv.ViewGrid.FindRow("G176", 1, 0, False, True, False))
            lv.Close()
        End Using
        Assert.Equal(0, CV.Integer(_Db.Value("SELECT COUNT(*) FROM ProductGroup WHERE GroupCode = 'G176'")))
    End Sub

    <Fact>
    Public Sub Category_without_a_name_gets_the_warning_and_is_not_saved()
        _Db.Run("INSERT INTO Class(ClassCode,ClassName) VALUES('C40','Water')")
        Using boxes As New MessageBoxes
            ' NewRow True opens the screen for a new category.
            Dim frm As New frmEntryCategory With {.NewRow = True}
            ' Calling Form.OnLoad by reflection raises Load without showing the form, so no modal
            ' loop is entered and the save runs directly from the click.
            GetType(Form).GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {EventArgs.Empty})
            ' A code is typed and the name is left empty.
            frm.txtCategoryCode.Text = "K1"
            Click(frm.Controls.Find("btnSave", True)(0))
            Assert.Contains(boxes.Texts, Function(t) t.Contains("Invalid data."))
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
        End Using
        ' The constructor emptied Category, so a count of 0 means the save wrote nothing.
        Assert.Equal(0, CV.Integer(_Db.Value("SELECT COUNT(*) FROM Category")))
    End Sub

    <Fact>
    Public Sub Mix_product_lines_are_replaced_on_save_and_read_back_in_their_unit()
        Dim prod As New Product
        ' A line of 24 in unit CS, whose factor is 12.
        Dim line As New Product.MixItem With {.MixCode = "MIX1", .ItemCode = "I1", .Qty = 24, .UnitCode = "CS", .UnitFactor = 12}
        Assert.True(prod.Save_MixProduct(line))
        ' The delete before the second save is what replaces the lines. Only one row is expected
        ' when the mix is read back.
        Assert.True(prod.Delete_MixProduct("MIX1"))
        ' 36 is three units of 12, which is the value read back in QtyCS.
        line.Qty = 36
        Assert.True(prod.Save_MixProduct(line))
        Dim ds As New DataSet
        prod.Select_MixProduct(ds, "MIX1")
        Assert.Equal(1, ds.Tables("MixItem").Rows.Count)
        ' QtyCS is 3 because 36 / 12 = 3. A single row shows the first line of 24 was removed by
        ' the delete.
        Assert.Equal(3, CV.Integer(ds.Tables("MixItem").Rows(0)("QtyCS")))
    End Sub
    <Fact>
    Public Sub Person_whose_row_was_deleted_meanwhile_is_reported_not_saved_and_keeps_the_input()
        _Db.Clear("Branch", "person_master")
        _Db.Run("INSERT INTO Branch(BranchCode,BranchName,CompanyID) VALUES('B01','Head','01')")
        ' One person in branch B01, shown as row 0 of the detail grid.
        _Db.Run("INSERT INTO person_master(branchcode,vcode,position,salesno,vanno,name) VALUES('B01','M01','Manager','','','Ann')")
        ' The branch list follows the logged-in account's branch rights.
        Login_Account.GroupID = "ADMIN"
        Using boxes As New MessageBoxes, frm As New frmPersonMasterEntry With {.GroupID = "ADMIN", .TaskID = "11"}
            frm.Show()
            ' Clicking row 0 loads M01 into the entry fields, so the save that follows updates
            ' that person.
            Raise(frm.dgvDetail, "OnCellClick", New DataGridViewCellEventArgs(0, 0))
            ' Another user deletes the person before the change is saved.
            _Db.Run("DELETE FROM person_master WHERE vcode = 'M01'")
            frm.txtName.Text = "Anna"
            Click(frm.btnSave)
            ' Exactly one box, with this text, and no success message.
            Assert.Equal({"Cannot save the data."}, boxes.Texts)
            ' The typed name stays, so the user can still correct the entry and save it again.
            Assert.Equal("Anna", frm.txtName.Text)
        End Using
    End Sub
    <Fact>
    Public Sub Employee_of_position_OTHER_shows_the_rest_of_its_data()
        ' Position code OTHER, as the user property screen (frmUserProperty) saves its employee.
        _Db.Run("DELETE FROM Employee WHERE EmpCode = 'U-OT1'")
        ' Position OTHER, with an address and a phone number and all other fields empty.
        _Db.Run("INSERT INTO Employee(EmpCode,EmpName,EmpStatus,PositionCode,ManagerNo,CompanyID,BranchCode,PersonelID,Address1,Address2,Tumbol,AmphurCode,ProvCode,Postcode,Phone,Email,Contact1,Contact2,BirthDay)" &
                " VALUES('U-OT1','Office user','N','OTHER','','','','','1 Main Road','','','','','','021234567','','','','')")
        ' NewRow False together with EmployeeCode opens the existing employee for editing.
        Using boxes As New MessageBoxes, frm As New frmEntryEmployee With {.NewRow = False, .EmployeeCode = "U-OT1"}
            frm.Show()
            Assert.Equal("1 Main Road", frm.txtAddress1.Text)
            Assert.Equal("021234567", frm.txtTelephone.Text)
        End Using
    End Sub
End Class
