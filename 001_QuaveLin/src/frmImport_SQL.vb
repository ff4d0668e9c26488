''' <summary>
''' Windows form that runs a fixed sequence of master-data imports over a SQL Server connection and
''' shows one result row per imported table. The caller sets GroupID and TaskID, then Load reads the
''' connection string from Interface.ini and enables the Import button only when the group has
''' create or modify permission for the task. Clicking Import connects with that string, runs
''' Import_Data, logs the run and reports overall success or failure. Import_Data calls each
''' ImportLogic step in turn, feeding the shared progress bar and adding a list row through
''' Import_Information for each step.
''' </summary>
Public Class frmImport_SQL
    ''' <summary>
    ''' GroupID and TaskID must be set before the form is shown, because Load passes both to
    ''' Get_GroupPermission and copies TaskID into CurrentTask for logging.
    ''' </summary>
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
    ''' <summary>
    ''' Filled in Load and read only there to decide whether the Import button is enabled.
    ''' </summary>
    Private rGroupPermission As GroupPermission.GroupPermissionRecord = Nothing
    ''' <summary>
    ''' Holds the ConnStr value from Interface.ini; it stays empty if reading the file throws, and
    ''' Connect_SQLServer then receives the empty string.
    ''' </summary>
    Private strInterfaceINI As String = ""
#End Region

    Private Sub frmImports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        LanguageRM.Set_Language(Me)
        ' Clear_Screen enables btnImport unconditionally, so it must run before the permission
        ' check below, which can disable it again.
        Clear_Screen()
        ' Must run before any import, since Connect_SQLServer connects with strInterfaceINI.
        Read_InterfaceINI()
        If LANRERO.Use_Language = "TH" Then
            lblPleasewait.Text = "กรุณารอสักครู่.... "
        End If
        ' A new SQLServer object is made on each load, but no connection is opened until Import is
        ' clicked.
        SQLServerObj = New SQLServer

        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            ' Either create or modify permission is enough to enable importing; without both, the
            ' button stays disabled.
            If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                btnImport.Enabled = True
            Else
                btnImport.Enabled = False
            End If
        End With
        With CurrentTask
            .MainMenu = "01"
            .TaskID = _TaskID
            .ScreenName = "Import SQL"
            .ChangeData = ""
        End With
        Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Clear_Screen()
        ' Resets the form to its idle state: no progress text, an empty result list, and Import
        ' usable with Cancel hidden.
        lblPleasewait.Enabled = False
        lblImport.Text = ""
        lsvInfo.Items.Clear()
        btnImport.Enabled = True
        btnCancel.Enabled = False
        btnCancel.Visible = False
        btnImport.Focus()
    End Sub

    Private Sub Connect_SQLServer()
        ' Exceptions are shown and swallowed, so callers learn of a failed connection only through
        ' HasConnection, not through an exception.
        Try
            With SQLServerObj
                .Connect_SQLServer(strInterfaceINI)
                Dim hasConnection = .HasConnection
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Connect_SQLServer")
        End Try
    End Sub

    ''' <summary>
    ''' Reads key ConnStr from section Connection of Interface.ini in the application's startup
    ''' folder; a missing key yields the empty default.
    ''' </summary>
    Private Sub Read_InterfaceINI()
        Try
            Dim objINI As New clsReadWriteINI

            With objINI
                .FileName = Application.StartupPath() & "\Interface.ini"
                strInterfaceINI = .ReadINIFile("Connection", "ConnStr", "")
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Read_InterfaceINI")
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Disabling the button stops a second click from starting an overlapping import; the
        ' Finally block turns it back on.
        btnImport.Enabled = False
        lblPleasewait.Enabled = True
        Cursor.Current = Cursors.WaitCursor

        Try
            Connect_SQLServer()
            Dim result As Boolean
            If SQLServerObj.HasConnection Then
                ' The update-stock checkbox is locked during the run because its value is passed
                ' to the last step, ToVanHeader.
                chbUpdateStock.Enabled = False
                result = Import_Data()
            Else
                result = False
            End If
            ' Logging happens after both a completed import and a failed connection, before the
            ' result message is shown.
            Save_Log(CurrentTask, "", "", 1, 1, 1, 1, 0)
            If result Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The master data have been successfully imported."), _
                         "Import", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot import the master data."), _
                        "Import", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block restores the idle UI whether the import succeeded, returned False
            ' or threw.
            Cursor.Current = Cursors.Default
            btnImport.Enabled = True
            lblPleasewait.Enabled = False
            chbUpdateStock.Enabled = True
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
    ''' Runs every import step in a fixed order and returns True only if each step reported success
    ''' and each result row was added to the list.
    ''' </summary>
    Private Function Import_Data() As Boolean
        Dim imRows As New ImportData.AffectRow
        Cursor.Current = Cursors.WaitCursor
        Try
            lsvInfo.Items.Clear()
            InterfaceObj = New SQLInterface
            ' Starts True; every step below can only turn it False, never back to True.
            Import_Data = True

            ' Company
            lblImport.Text = "LANRERO.IASCMP<Company>"
            imRows = ImportLogic.Company(pgbImport)
            ' Import_Information is the left operand of AndAlso, so it always runs and a row is
            ' always listed, even after an earlier step failed. For example, if Company fails and
            ' Branch succeeds, Branch gives True AndAlso False, and the result stays False.
            Import_Data = Import_Information("Company <LANRERO.IASCMP>", imRows) AndAlso Import_Data
            ' A step whose own Result is False forces failure even though its row was added
            ' successfully.
            If imRows.Result = False Then Import_Data = imRows.Result

            ' Branch
            lblImport.Text = "LANRERO.IASCMP<Branch>"
            imRows = ImportLogic.Branch(pgbImport)
            Import_Data = Import_Information("Branch <LANRERO.IASCMP>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' Van
            lblImport.Text = "LANRERO.IASWHT<Van>"
            imRows = ImportLogic.Van(pgbImport)
            Import_Data = Import_Information("Van <LANRERO.IASWHT>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' Sales
            lblImport.Text = "LANRERO.IASEMP<Sales>"
            imRows = ImportLogic.Sales(pgbImport)
            Import_Data = Import_Information("Sales <LANRERO.IASEMP>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' Class
            lblImport.Text = "LANRERO.IASITC<Class>"
            imRows = ImportLogic.[Class](pgbImport)
            Import_Data = Import_Information("Class <LANRERO.IASITC>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' Category
            lblImport.Text = "LANRERO.IASIMC<Category>"
            imRows = ImportLogic.Category(pgbImport)
            Import_Data = Import_Information("Category <LANRERO.IASIMC>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' Item
            lblImport.Text = "LANRERO.IASPM1<Item>"
            imRows = ImportLogic.Item(pgbImport)
            Import_Data = Import_Information("Item <LANRERO.IASPM1>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' Unit
            lblImport.Text = "LANRERO.IASUNT<Unit>"
            imRows = ImportLogic.Unit(pgbImport)
            Import_Data = Import_Information("Unit <LANRERO.IASUNT>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' UnitOfItem
            lblImport.Text = "LANRERO.IASUOM<UnitOfItem>"
            imRows = ImportLogic.UnitOfItem(pgbImport)
            Import_Data = Import_Information("UnitOfItem <LANRERO.IASUOM>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result


            ' Region
            lblImport.Text = "LANRERO.IASRGC<Region>"
            imRows = ImportLogic.Region(pgbImport)
            Import_Data = Import_Information("Region <LANRERO.IASRGC>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' Area
            lblImport.Text = "LANRERO.IASARC<Area>"
            imRows = ImportLogic.Area(pgbImport)
            Import_Data = Import_Information("Area <LANRERO.IASARC>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' Province
            lblImport.Text = "LANRERO.IASSAC<Province>"
            imRows = ImportLogic.Province(pgbImport)
            Import_Data = Import_Information("Province <LANRERO.IASSAC>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' Amphur
            lblImport.Text = "LANRERO.IASCWC<Amphur>"
            imRows = ImportLogic.Amphur(pgbImport)
            Import_Data = Import_Information("Amphur <LANRERO.IASCWC>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' Customer
            If chbCustomer.Checked = True Then
                lblImport.Text = "LANRERO.IASCM1<Customer>"
                imRows = ImportLogic.Customer(pgbImport)
                Import_Data = Import_Information("Customer <LANRERO.IASCM1>", imRows) AndAlso Import_Data
                If imRows.Result = False Then Import_Data = imRows.Result

                ' Customer Address
                lblImport.Text = "LANRERO.IASSTO<CustomerAddress>"
                imRows = ImportLogic.CustomerAddress(pgbImport)
                Import_Data = Import_Information("CustomerAddress <LANRERO.IASSTO>", imRows) AndAlso Import_Data
                If imRows.Result = False Then Import_Data = imRows.Result
            End If

            ' Price Group
            lblImport.Text = "LANRERO.IASPT0<GroupPrice>"
            imRows = ImportLogic.GroupPrice(pgbImport)
            Import_Data = Import_Information("GroupPrice <LANRERO.IASPT0>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' ARHeader
            lblImport.Text = "LANRERO.IASAM2<ARHeader>"
            imRows = ImportLogic.ARHeader(pgbImport)
            Import_Data = Import_Information("ARHeader <LANRERO.IASAM2>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' coupon
            lblImport.Text = "LANRERO.IASCUP<Coupon>"
            imRows = ImportLogic.Coupon(pgbImport)
            Import_Data = Import_Information("Coupon <LANRERO.IASCUP>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            'Bank
            lblImport.Text = "LANRERO.IASBNK<Bank>"
            imRows = ImportLogic.Bank(pgbImport)
            Import_Data = Import_Information("Bank <LANRERO.IASBNK>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' ToVanHeader
            lblImport.Text = "LANRERO.IASIM0<ToVanHeader>"
            ' ToVanHeader alone also receives the update-stock choice.
            imRows = ImportLogic.ToVanHeader(pgbImport, chbUpdateStock.Checked)
            Import_Data = Import_Information("ToVanHeader <LANRERO.IASIM0>", imRows) AndAlso Import_Data
            If imRows.Result = False Then Import_Data = imRows.Result

            ' Each step runs even after a failure, so the list shows every table's counts before
            ' the overall result is returned.
            Return Import_Data

        Catch ex As Exception
            ' An exception skips every remaining step; rows already added stay in the list, and
            ' the caller sees False.
            MessageBox.Show(ex.Message, "Import_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Adds one list row for a step's counts and error text; it returns False only when building or
    ''' adding the row throws.
    ''' </summary>
    Private Function Import_Information(ByVal iTableName As String, ByVal irows As ImportData.AffectRow) As Boolean
        Try
            Dim litem As New ListViewItem
            litem.Text = iTableName
            With litem
                ' The "##0" format prints a zero count as "0" rather than an empty cell.
                .SubItems.Add(irows.Total.ToString("##0"))
                .SubItems.Add(irows.Inserted.ToString("##0"))
                .SubItems.Add(irows.Updated.ToString("##0"))
                .SubItems.Add(irows.Deleted.ToString("##0"))
                .SubItems.Add(irows.ERR)
            End With
            lsvInfo.Items.Add(litem)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Import_Information")
            Return False
        End Try
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

    End Sub
End Class
