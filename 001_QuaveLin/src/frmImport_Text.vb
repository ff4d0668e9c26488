''' <summary>
''' 81: imports the master data from the text files of the interface folder (Interface.ini, [Import]
''' Text) through Import, in the order that frmImport_SQL imports them.
''' </summary>
Public Class frmImport_Text
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property
#Region " Variables Declaration "
    Private _GroupID As String
    Private _TaskID As String
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As GroupPermission.GroupPermissionRecord = Nothing
    Private _InterfaceINI_Import As String = ""
#End Region

    ''' <summary>
    ''' Restores the default cursor only at the end, so the wait cursor covers the language setup,
    ''' the INI read, the permission lookup and the open-form log.
    ''' </summary>
    Private Sub frmImport_Text_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        LanguageRM.Set_Language(Me)
        ' Clear_Screen always enables btnImport, so the permission check below has to run after
        ' it, or users without rights would get an active button.
        Clear_Screen()
        Read_InterfaceINI()
        ' Only the wait label is translated here; its text is swapped for a Thai one when the
        ' language is TH.
        If LANRERO.Use_Language = "TH" Then
            lblPleasewait.Text = "กรุณารอสักครู่.... "
        End If

        ' Needs _GroupID and _TaskID to be set already. Either the Created or the Modified right
        ' is enough to allow importing.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                btnImport.Enabled = True
            Else
                btnImport.Enabled = False
            End If
        End With
        ' CurrentTask is filled before Save_Log, which takes it as the context of the open-form
        ' entry.
        With CurrentTask
            .MainMenu = "01"
            .TaskID = _TaskID
            .ScreenName = "Import Text"
            .ChangeData = ""
        End With
        Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Clear_Screen()
        lblPleasewait.Enabled = False
        lblImport.Text = ""
        lsvInfo.Items.Clear()
        btnImport.Enabled = True
        btnImport.Focus()
    End Sub

    Private Sub Read_InterfaceINI()
        Try
            Dim objINI As New clsReadWriteINI
            With objINI
                ' Interface.ini must sit beside the executable. The folder path comes from key
                ' Text of section Import, with "" as the default.
                .FileName = Application.StartupPath() & "\Interface.ini"
                _InterfaceINI_Import = .ReadINIFile("Import", "Text", "")
            End With
        Catch ex As Exception
            ' On failure the path stays "" and the form still opens.
            MessageBox.Show(ex.Message, "Read_InterfaceINI")
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Disabled while the import runs. The Finally block below turns it back on and clears the
        ' progress bar and label, even after an exception.
        btnImport.Enabled = False
        lblPleasewait.Enabled = True
        Cursor.Current = Cursors.WaitCursor

        Try
            ' Set on every click before Initial_DatabaseText, so Import gets the folder read from
            ' the INI at load. If initialisation returns False, no step runs and the failure
            ' message follows.
            Import.InterfacePath = _InterfaceINI_Import
            Dim result As Boolean
            If Import.Initial_DatabaseText() Then
                result = Import_Data()
            Else
                result = False
            End If
            ' Logged after either outcome, but not when an exception skips to the Catch block.
            Save_Log(CurrentTask, "", "", 1, 1, 1, 1, 0)
            If result Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The master data have been successfully imported."), _
                         "Import", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot import the master data."), _
                        "Import", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            ' An exception skips both the success message and the failure message, and shows only
            ' this error box.
            MessageBox.Show(ex.Message, "Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
            btnImport.Enabled = True
            lblPleasewait.Enabled = False
            pgbImport.Value = 0
            lblImport.Text = ""
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exit")
        End Try
    End Sub

    ''' <summary>
    ''' The steps of frmImport_SQL.Import_Data that Import has, each from its own text file. Every
    ''' step runs; the result is False when any of them failed.
    ''' </summary>
    Private Function Import_Data() As Boolean
        ' Each step returns a new AffectRow into imRows, so this first instance is replaced after
        ' the Van step.
        Dim imRows As New ImportData.AffectRow
        Cursor.Current = Cursors.WaitCursor
        Try
            lsvInfo.Items.Clear()
            ' Assigning the function name sets the return value. It starts True and a failed step
            ' sets it False, but the later steps still run. For example, if only Unit fails, all
            ' 16 steps run, 16 rows are listed and the result is False.
            Import_Data = True

            ' The label names the file and table before each step starts. The one progress bar is
            ' handed to every step in turn.
            lblImport.Text = "Van.txt<Van>"
            imRows = Import.Import_Van(pgbImport)
            Import_Information("Van <Van.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "Sales.txt<Sales>"
            imRows = Import.Import_Sales(pgbImport)
            Import_Information("Sales <Sales.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "Class.txt<Class>"
            imRows = Import.Import_Class(pgbImport)
            Import_Information("Class <Class.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "Category.txt<Category>"
            imRows = Import.Import_Category(pgbImport)
            Import_Information("Category <Category.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "Item.txt<Item>"
            imRows = Import.Import_Item(pgbImport)
            Import_Information("Item <Item.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "Unit.txt<Unit>"
            imRows = Import.Import_Unit(pgbImport)
            Import_Information("Unit <Unit.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "UnitOfItem.txt<UnitOfItem>"
            imRows = Import.Import_UnitOfItem(pgbImport)
            Import_Information("UnitOfItem <UnitOfItem.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "Region.txt<Region>"
            imRows = Import.Import_Region(pgbImport)
            Import_Information("Region <Region.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "Area.txt<Area>"
            imRows = Import.Import_Area(pgbImport)
            Import_Information("Area <Area.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "Province.txt<Province>"
            imRows = Import.Import_Province(pgbImport)
            Import_Information("Province <Province.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "Amphur.txt<Amphur>"
            imRows = Import.Import_Amphur(pgbImport)
            Import_Information("Amphur <Amphur.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "Customer.txt<Customer>"
            imRows = Import.Import_Customer(pgbImport)
            Import_Information("Customer <Customer.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "CustomerAddress.txt<CustomerAddress>"
            imRows = Import.Import_CustomerAddress(pgbImport)
            Import_Information("CustomerAddress <CustomerAddress.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "GroupPrice.txt<GroupPrice>"
            imRows = Import.Import_GroupPrice(pgbImport)
            Import_Information("GroupPrice <GroupPrice.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "ARHeader.txt<ARHeader>"
            imRows = Import.Import_ARHeader(pgbImport)
            Import_Information("ARHeader <ARHeader.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            lblImport.Text = "Bank.txt<Bank>"
            imRows = Import.Import_Bank(pgbImport)
            Import_Information("Bank <Bank.txt>", imRows)
            If imRows.Result = False Then Import_Data = False

            Return Import_Data

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Import_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Resets the cursor on every exit, including the Return inside Try.
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Adds one row per step: the name first, then Total, Inserted, Updated, Deleted and ERR as
    ''' sub-items. This order has to match the column order of lsvInfo.
    ''' </summary>
    Private Function Import_Information(ByVal iTableName As String, ByVal irows As ImportData.AffectRow) As Boolean
        Try
            Dim litem As New ListViewItem
            litem.Text = iTableName
            With litem
                ' "##0" always prints at least one digit and no group separators, so 0 shows as
                ' "0" and 1250 as "1250".
                .SubItems.Add(irows.Total.ToString("##0"))
                .SubItems.Add(irows.Inserted.ToString("##0"))
                .SubItems.Add(irows.Updated.ToString("##0"))
                .SubItems.Add(irows.Deleted.ToString("##0"))
                .SubItems.Add(irows.ERR)
            End With
            lsvInfo.Items.Add(litem)
            ' Import_Data ignores this result, so a failed row only shows its own message box and
            ' does not change the import outcome.
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Import_Information")
            Return False
        End Try
    End Function
End Class
