''' <summary>
''' Entry screens opened from the main window's own menus (behind the registration lock, the menu
''' handler raised as a press does), against the database that DatabaseFixture makes: the system
''' configuration's head office or branch, an entry dialog closing after its save, and a branch
''' entered on a database as schema.sql makes it.
''' </summary>
<Collection("Database")>
Public Class EntryScreenTests

    Private Shared ReadOnly _Db As New Db

    ''' <summary>
    ''' Once the entry dialog that the list opens has loaded (the tick after the one that first
    ''' sees it), fills it and presses its Save; a dialog the save left open is closed.
    ''' </summary>
    Private Shared Function Entering(ByVal fill As Action(Of Form)) As Timer
        Dim seen As Form = Nothing
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x.GetType().Name <> "MessageBoxForm")
                If f Is Nothing Then Return
                If f IsNot seen Then seen = f : Return
                t.Stop()
                fill(f)
                Click(f.Controls.Find("btnSave", True)(0))
                If f.Visible Then f.Close()
            End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub System_configuration_shows_the_Branch_it_saved()
        _Db.Run("DELETE FROM SysConf")
        ' The save question, should it come, is answered No.
        Using boxes As New MessageBoxes(DialogResult.No)
            Dim main = LoggedInMainWindow()
            Try
                main.Show()
                ' The lock disables the menu item itself: its handler is raised, as its click runs it.
                Dim open = Function() As frmSysConfig
                               GetType(frmMDIMain).GetMethod("Screen_SystemSetting_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, {main.menuConfiguration, EventArgs.Empty})
                               Return main.MdiChildren.OfType(Of frmSysConfig)().Last()
                           End Function
                Dim frm As frmSysConfig = open()
                frm.txtTaxRate.Text = "7"
                frm.txtSaftyFactor.Text = "1"
                frm.RadioBranch.Checked = True
                Click(frm.btnSave)
                frm.Close()
                frm = open()
                Assert.True(frm.RadioBranch.Checked)
                Assert.False(frm.RadioHeadOffice.Checked)
                ' Saved again with nothing changed.
                Click(frm.btnSave)
                frm.Close()
            Finally
                main.Dispose()
            End Try
        End Using
        Assert.Equal(0, CV.Integer(_Db.Value("SELECT IsHeadOffice FROM SysConf")))
    End Sub

    ''' <summary>
    ''' 1A5 Amphur: New from the list, filled and saved; the dialog closes without asking to save
    ''' what it has just saved (so it is for each entry screen that clears its modified flag on save).
    ''' </summary>
    <Fact>
    Public Sub Saved_entry_closes_without_asking_to_save()
        _Db.Run("DELETE FROM Amphur WHERE AmphurCode = 'A23'")
        _Db.Run("DELETE FROM Province WHERE ProvCode = 'P23'")
        _Db.Run("INSERT INTO Province(ProvCode, ProvDesc) VALUES('P23', 'Province 23')")
        Using boxes As New MessageBoxes(DialogResult.No)
            Dim main = LoggedInMainWindow()
            Try
                main.Show()
                Click(main.menuAmphur)
                Using Entering(Sub(f As Form)
                                   Dim frm = CType(f, frmEntryAmphur)
                                   frm.txtCode.Text = "A23"
                                   frm.txtDesc.Text = "Amphur 23"
                                   frm.cmbProv.SelectedValue = "P23"
                               End Sub)
                    Click(main.NewToolButton)
                End Using
                Assert.Contains(boxes.Texts, Function(t) t.Contains("The data have been successfully saved."))
                Assert.DoesNotContain(boxes.Texts, Function(t) t.Contains("Do you want to save the changes?"))
            Finally
                main.Dispose()
            End Try
        End Using
        Assert.Equal("P23", CStr(_Db.Value("SELECT ProvCode FROM Amphur WHERE AmphurCode = 'A23'")))
    End Sub

    ''' <summary>
    ''' 13 Branch on a database made anew from schema.sql (its own, beside the run's): the entry
    ''' offers the seeded company and saves the branch under it.
    ''' </summary>
    <Fact>
    Public Sub Branch_is_entered_on_a_new_database()
        Dim newDb As String = DatabaseFixture.DBName & "_new"
        DatabaseFixture.RunSql("", "DROP DATABASE IF EXISTS " & newDb & "; CREATE DATABASE " & newDb & " CHARACTER SET utf8mb4;")
        DatabaseFixture.RunSql(newDb, "source " & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql"))
        Try
            Using boxes As New MessageBoxes
                Dim main = LoggedInMainWindow()
                Try
                    main.Show()
                    ' From here on the program reads and writes the new database.
                    LANRERO.ConnectionString = DatabaseFixture.ConnectionString.Replace(DatabaseFixture.DBName, newDb)
                    _Db.Run("USE " & newDb)
                    Click(main.menuBranch)
                    Using Entering(Sub(f As Form)
                                       Dim frm = CType(f, frmEntryBranch)
                                       frm.txtBranchCode.Text = "B23"
                                       frm.txtBranchName.Text = "Branch 23"
                                       frm.txtAddress1.Text = "1 Road"
                                   End Sub)
                        Click(main.NewToolButton)
                    End Using
                    Assert.Contains(boxes.Texts, Function(t) t.Contains("The data have been successfully saved."))
                Finally
                    main.Dispose()
                End Try
            End Using
            Assert.Equal("01", CStr(_Db.Value("SELECT CompanyID FROM Branch WHERE BranchCode = 'B23'")))
        Finally
            LANRERO.ConnectionString = DatabaseFixture.ConnectionString
            _Db.Run("USE " & DatabaseFixture.DBName)
            DatabaseFixture.RunSql("", "DROP DATABASE IF EXISTS " & newDb & ";")
        End Try
    End Sub
End Class
