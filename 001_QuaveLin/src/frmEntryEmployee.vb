''' <summary>
''' Edits one employee on a Windows form and saves, inside one EmployeeObj transaction, the employee
''' row, its branch links, an optional sales record and an optional login account. The caller sets
''' NewRow, and for edits EmployeeCode, before the form loads. Load binds the lookup lists and, in
''' edit mode, fills the controls from the stored records. The position level read for the chosen
''' position (_PositionLevel) is shared state: it decides how many branches may be checked, whether
''' a sales record is written and how the manager is checked. Save runs every validation first, then
''' the save functions in a fixed order, and commits only if all of them succeed. IsModified tracks
''' unsaved edits so that closing the form can offer to save.
''' </summary>
Public Class frmEntryEmployee

    ''' <summary>
    ''' Assigned to every document number format field of a newly created sales record in
    ''' Save_Sales; the prefix field written beside each one differs per document type.
    ''' </summary>
    Private Const format_Default As String = "CCCC-0000000"
    ''' <summary>
    ''' True selects add mode: the code box is editable, duplicates are checked and Add_Employee is
    ''' used. False selects edit mode. The value is set through NewRow and read once by Load.
    ''' </summary>
    Dim _newrow As Boolean
    ''' <summary>
    ''' Holds the code to load in edit mode. After a successful save it holds the saved code, which
    ''' the caller reads through EmployeeCode.
    ''' </summary>
    Dim _employeecode As String

    Private EmployeeObj As New Employee
    Private SalesObj As New Sales
    ''' <summary>
    ''' Filled by Show_Employee_Data and reused by Save_Employee, so fields the form does not write
    ''' keep their loaded values. Save_UserAccount and Save_EmpOfBranch take EmpCode from it, so
    ''' Save_Employee must fill it first.
    ''' </summary>
    Private rEmployee As Employee.EmployeeRecord
    Private GroupAccountObj As New GroupAccount
    Private UserAccountObj As New UserAccount
    ''' <summary>
    ''' Account loaded for the employee's user ID. Its IsRecord decides whether saving needs a new
    ''' password and whether the user ID box is editable.
    ''' </summary>
    Private rUserAccount As UserAccount.UserAccountRecord

    ''' <summary>
    ''' dsEmp holds the Position, Company and Branch tables, dsAddress holds Province and Amphur,
    ''' and dsLogin holds GroupAccount and EmpOfBranch. Each Show_ routine clears and refills only
    ''' its own table.
    ''' </summary>
    Private dsEmp As New DataSet
    Private dsAddress As New DataSet
    Private dsLogin As New DataSet

    ''' <summary>
    ''' Company written into every saved row. It comes from EmployeeObj.Get_CompanyID at load, not
    ''' from whatever cboCompany shows.
    ''' </summary>
    Private _CompanyID As String
    Private _UserID As String
    ''' <summary>
    ''' Level of the selected position, set by cboPosition_SelectedIndexChanged or
    ''' Show_Employee_Data. At level 1 exactly one branch may be checked and a sales record is
    ''' always written. At level 2 a sales record is written only when chbSupervisorSales is
    ''' checked.
    ''' </summary>
    Private _PositionLevel As System.Int16

    ''' <summary>
    ''' The company, province, position, branch-check and manager lookup handlers do nothing until
    ''' this is True, so binding lists during Load neither reloads dependent lists nor runs their
    ''' rules.
    ''' </summary>
    Private Loaded As Boolean
    ''' <summary>
    ''' False while Show_Amphur rebinds cboAmphur, so the index changes caused by binding do not
    ''' overwrite the postcode box.
    ''' </summary>
    Private _LoadedAmphur As Boolean = False

    ''' <summary>
    ''' Set by key presses and by most change handlers; cleared at the end of Load and after a
    ''' successful save. FormClosing prompts only while it is True.
    ''' </summary>
    Private IsModified As Boolean

    ''' <summary>
    ''' Load reads the backing field once to choose add or edit mode, so this must be set before the
    ''' form is shown.
    ''' </summary>
    Friend WriteOnly Property NewRow() As Boolean
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    Friend Property EmployeeCode() As String
        Get
            Return _employeecode
        End Get
        Set(ByVal value As String)
            _employeecode = value
        End Set
    End Property

    ''' <summary>
    ''' Prompts only when the global Use_Exit_Message_Approved is on and edits are pending. Cancel
    ''' keeps the form open and No closes without saving. Yes runs the save and keeps the form open
    ''' if IsModified is still True afterwards, which is how a failed validation or a rollback stops
    ''' the close.
    ''' </summary>
    Private Sub frmEntryEmployee_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ans As System.Windows.Forms.DialogResult
        Dim msg As String = ""

        If Use_Exit_Message_Approved And IsModified Then

            msg = "Do you want to save the changes?"
            ans = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            If ans = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            ElseIf ans = Windows.Forms.DialogResult.Yes Then
                ' PerformClick runs btnSave_Click at once. A successful save clears IsModified and
                ' sets DialogResult before control returns here.
                Call btnSave.PerformClick()
                If IsModified Then e.Cancel = True : Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' F10 calls the save handler directly, so the same validation and transaction run as for a
    ''' click.
    ''' </summary>
    Private Sub frmEntryEmployee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F10 Then
            Call btnSave_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Any character key except Enter (13) and Escape (27) marks the form modified, even if the
    ''' text ends up unchanged.
    ''' </summary>
    Private Sub frmEntryEmployee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                Case 13
                    Exit Sub
                Case 27
                    Exit Sub
                Case Else
                    IsModified = True
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Order matters here. The lookup lists are bound before Show_Employee_Data selects values in
    ''' them, and the company ID is read before Show_Branch uses it.
    ''' </summary>
    Private Sub frmEntryEmployee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Call DataModule.ClearDataInForm(Me, "lb*")
        Call LanguageRM.Set_Language(Me)

        UserAccountObj.UserID_Employee = True

        Call Show_Position()
        Call Show_EmpStatus()
        '-----------------------------------------------------------------------
        _CompanyID = EmployeeObj.Get_CompanyID
        ' Branches are listed for the company returned by EmployeeObj, the same ID later written
        ' into every saved row.
        Call Show_Branch(_CompanyID)
        '---------------------------------------------------------------------
        Call Show_Province()
        ' Called with an empty province code so that cboAmphur is bound before any province is
        ' chosen.
        Call Show_Amphur("")
        Call Show_GroupAccount()
        ' This first call passes the still-empty code box. Edit mode repeats the call after
        ' Show_Employee_Data, so the branch list is queried again with the loaded employee code.
        Call Show_EmpOfBranch()

        If Not _newrow Then '''''''''Edit Mode'''''''''
            ' In edit mode the employee code is the key being edited, so it cannot be changed
            ' here.
            txtEmpCode.Enabled = False
            Call Show_Employee_Data()
            Call Show_EmpOfBranch()
            Call Show_UserAccount_Data()
            txtEmpName.Focus()
            txtEmpName.SelectAll()
        Else
            txtEmpCode.Focus()
            txtEmpCode.SelectAll()
        End If

        ' For new rows Loaded is raised here; in edit mode Show_Employee_Data has already raised
        ' it to drive the province reload.
        Loaded = True
        ' Needed because binding and filling the controls above fires handlers such as those of
        ' cboGroupAccount, cboEmpStatus and dtBirthDay, which set IsModified without checking
        ' Loaded.
        IsModified = False

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    '----------------------------------------------------------------------------
    Private Sub Show_Position()
        ' On the first call the table does not exist yet, so Clear throws and the empty Catch
        ' ignores it. On later calls it empties the old rows before the refill; the other Show_
        ' routines use the same pattern.
        Try
            dsEmp.Tables("Position").Clear()
        Catch ex As Exception
        End Try

        Try
            ' Fills the Position table of dsEmp. Validation treats index 0 of the bound list as no
            ' position chosen.
            Call EmployeeObj.Select_Position_View(dsEmp)

            With cboPosition
                .DisplayMember = "PositionName"
                .ValueMember = "PositionCode"
                .DataSource = dsEmp.Tables("Position").DefaultView
                .SelectedIndex = 0
            End With


        Catch ex As Exception
            ' Errors are shown in a message box and Load carries on with the next list.
            MessageBox.Show(ex.Message, "Show_Position", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The item order is fixed. Index 0 maps to status "N" and index 1 to "H", both when loading in
    ''' Show_Employee_Data and when saving in Save_Employee.
    ''' </summary>
    Private Sub Show_EmpStatus()
        Try
            With cboEmpStatus
                .Items.Clear()
                .Items.Add("Normal") '--N
                .Items.Add("Holding") '---H
                .SelectedIndex = 0
            End With
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Show_EmpStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '----------------------------------------------------------------------------
    Private Sub Show_Company()
        ' Binds cboCompany to the Company table of dsEmp. Once Loaded is True, changing its
        ' selection reloads cboBranch through cboCompany_SelectedIndexChanged.
        Try
            dsEmp.Tables("Company").Clear()
        Catch ex As Exception
        End Try

        Try
            Call EmployeeObj.Select_Company_View(dsEmp)

            With cboCompany
                .DisplayMember = "CompanyName"
                .ValueMember = "CompanyID"
                .DataSource = dsEmp.Tables("Company").DefaultView
                .SelectedIndex = 0
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Company", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_Branch(ByVal iCompanyID As String)
        Try
            dsEmp.Tables("Branch").Clear()
        Catch ex As Exception
        End Try

        Try
            Call EmployeeObj.Select_Branch_View(dsEmp, iCompanyID)

            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsEmp.Tables("Branch").DefaultView
                .SelectedIndex = 0
                ' Leaves the second row selected. With fewer than two rows this assignment throws
                ' and the Catch shows the message, though the list is already bound.
                .SelectedIndex = 1

            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '-----------------------------------------------------------------------

    Private Sub Show_Province()
        Try
            dsAddress.Tables("Province").Clear()
        Catch ex As Exception
        End Try
        Try
            ' Binds cboProvince; once Loaded is True, its value drives Show_Amphur through
            ' cboProvince_SelectedIndexChanged.
            Call EmployeeObj.Select_Province_View(dsAddress)

            With cboProvince
                .DisplayMember = "ProvDesc"
                .ValueMember = "ProvCode"
                .DataSource = dsAddress.Tables("Province").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds cboAmphur for a province code. If loading throws, _LoadedAmphur stays False, and
    ''' postcode updates stay off until the next successful call.
    ''' </summary>
    Private Sub Show_Amphur(ByVal iProvCode As String)
        Try
            dsAddress.Tables("Amphur").Clear()
        Catch ex As Exception
        End Try
        _LoadedAmphur = False
        Try
            Call EmployeeObj.Select_Amphur_View(dsAddress, iProvCode)

            With cboAmphur
                .DisplayMember = "AmphurDesc"
                .ValueMember = "AmphurCode"
                .DataSource = dsAddress.Tables("Amphur").DefaultView
                .SelectedIndex = 0
            End With
            _LoadedAmphur = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    '------------------------------------------------------------------------
    Private Sub Show_Employee_Data()

        Try
            ' Fills the form from the stored employee. When there is no record, only code, name
            ' and status are copied, and the code box stays editable.
            rEmployee = EmployeeObj.Get_Employee(_employeecode)

            With rEmployee
                If .IsRecord Then
                    txtEmpCode.Text = .EmpCode
                    txtEmpName.Text = .EmpName
                    ' Status "N" selects Normal; any other value, including an empty one, selects
                    ' Holding.
                    If .EmpStatus.ToUpper = "N" Then
                        cboEmpStatus.SelectedIndex = 0
                    Else
                        cboEmpStatus.SelectedIndex = 1
                    End If

                    ' A blank or "OTHER" position leaves cboPosition at its default. Otherwise the
                    ' level is read here, because Loaded is still False on first load, so the
                    ' position change handler exits without setting it.
                    If .PositionCode.Trim <> "" AndAlso .PositionCode <> "OTHER" Then
                        cboPosition.SelectedValue = .PositionCode
                        _PositionLevel = EmployeeObj.Get_PositionLevel(cboPosition.SelectedValue.ToString)
                        If _PositionLevel = 1 Then
                            lsvBranch.Enabled = True
                        Else
                            lsvBranch.Enabled = True
                        End If
                    End If

                    txtManagerNo.Text = .ManagerNo
                    If txtManagerNo.Text.Trim <> "" Then
                        ' Shows the manager's name beside the number; a blank number leaves the
                        ' label untouched.
                        lblManagerName.Text = EmployeeObj.Get_EmployeeName(txtManagerNo.Text)
                    End If

                    If .CompanyID.Trim <> "" Then
                        cboCompany.SelectedValue = .CompanyID
                    End If

                    If .BranchCode.Trim <> "" Then
                        cboBranch.SelectedValue = .BranchCode
                    End If

                    txtPersonelID.Text = .PersonelID
                    txtAddress1.Text = .Address1
                    txtAddress2.Text = .Address2
                    txtTumbol.Text = .Tumbol

                    ' The province must be selected and the amphur list reloaded before the stored
                    ' amphur can be selected below. Loaded is raised first because the handler
                    ' exits while it is False. The handler is called directly so that the reload
                    ' happens even when the index did not change.
                    If .ProvCode.Trim <> "" Then
                        cboProvince.SelectedValue = .ProvCode
                        Loaded = True
                        cboProvince_SelectedIndexChanged(Me, Nothing)
                    Else
                        cboProvince.SelectedIndex = 0
                        Loaded = True
                        cboProvince_SelectedIndexChanged(Me, Nothing)
                    End If

                    If .AmphurCode.Trim <> "" Then
                        ' Selecting by value only finds the code once cboAmphur holds the amphur
                        ' rows of that province.
                        cboAmphur.SelectedValue = .AmphurCode
                    Else
                        cboAmphur.SelectedIndex = 0
                    End If

                    ' Set after the amphur selection, because selecting an amphur writes into the
                    ' postcode box through cboAmphur_SelectedIndexChanged.
                    txtPostCode.Text = .Postcode
                    txtTelephone.Text = .Phone
                    txtEmail.Text = .Email
                    txtContact1.Text = .Contact1
                    txtContact2.Text = .Contact2

                    ' A blank birthday shows today's date, and saving then writes today's date
                    ' back.
                    If .BirthDay.Trim <> "" Then
                        dtBirthDay.Value = CV.DateStringEN(.BirthDay)
                    Else
                        dtBirthDay.Value = Today.Date
                    End If
                    txtEmpCode.ReadOnly = True
                Else
                    txtEmpCode.Text = .EmpCode
                    txtEmpName.Text = .EmpName
                    If .EmpStatus.ToUpper = "N" Then
                        cboEmpStatus.SelectedIndex = 0
                    Else
                        cboEmpStatus.SelectedIndex = 1
                    End If
                    txtEmpCode.ReadOnly = False
                End If
            End With

            ' Same rule as the position and code handlers: a code starting with "X" at level 2
            ' marks a sales supervisor. Save_Sales then uses the employee's own code as SupNo.
            If txtEmpCode.Text.StartsWith("X") AndAlso _PositionLevel = 2 Then
                chbSupervisorSales.Checked = True
            Else
                chbSupervisorSales.Checked = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Employee_Data", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    '-----------------------------------------------------------------------
    Private Sub Show_GroupAccount()
        Try
            dsLogin.Tables("GroupAccount").Clear()
        Catch ex As Exception
        End Try

        Try
            ' Validation rejects index 0 of this list, so a group must be picked from the later
            ' rows.
            Call GroupAccountObj.Select_GroupAccount_Show(dsLogin, CShort(1))

            With cboGroupAccount
                .DisplayMember = "GroupName"
                .ValueMember = "GroupID"
                .DataSource = dsLogin.Tables("GroupAccount").DefaultView
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the user ID from the employee code, then loads the account. The password boxes are
    ''' always cleared, so an existing account saved with blank boxes keeps the Password value that
    ''' Get_UserAccount returned.
    ''' </summary>
    Private Sub Show_UserAccount_Data()

        Try
            ' The lookup uses the code box text, so txtEmpCode must already be filled when this
            ' runs.
            _UserID = UserAccountObj.Get_UserAccountID(txtEmpCode.Text)
            rUserAccount = UserAccountObj.Get_UserAccount(_UserID)

            With rUserAccount
                If .IsRecord Then

                    txtUserID.Text = _UserID
                    txtUserName.Text = .UserName
                    txtPassword.Text = ""
                    txtPasswordConfirm.Text = ""
                    If rUserAccount.PwdNeverExpired = 1 Then
                        chbPwdNeverExpired.Checked = True
                        nudNumDate.Visible = False
                    Else
                        chbPwdNeverExpired.Checked = False
                        nudNumDate.Visible = True
                    End If
                    ' Assigning a NumericUpDown value outside its Minimum and Maximum throws, and
                    ' the Catch reports it.
                    nudNumDate.Value = CDec(.NumExpired)
                    If rUserAccount.Active = 1 Then
                        chbActive.Checked = True
                    Else
                        chbActive.Checked = False
                    End If

                    If .GroupID.Trim <> "" Then
                        cboGroupAccount.SelectedValue = .GroupID
                    End If
                    ' Once an account exists, its user ID can be changed only through
                    ' btnDeleteUserID_Click.
                    txtUserID.ReadOnly = True
                    btnVerifyUserID.Enabled = False
                Else
                    ' With no account yet, the defaults are never-expire, active and the first
                    ' group row, and the user ID can be typed and verified.
                    txtUserID.Text = ""
                    txtUserName.Text = ""
                    txtPassword.Text = ""
                    txtPasswordConfirm.Text = ""
                    chbPwdNeverExpired.Checked = True
                    chbActive.Checked = True
                    cboGroupAccount.SelectedIndex = 0
                    txtUserID.ReadOnly = False
                    btnVerifyUserID.Enabled = True
                End If
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_UserAccount_Data", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the branch list. A row is checked when the query returned a non-empty EmpCode for
    ''' it. Columns are read by position elsewhere: the item text is the company name and sub-item 1
    ''' the branch name. Sub-items 2 and 3 hold CompanyID and BranchCode, which Validate_Branch,
    ''' Save_EmpOfBranch and Get_Emp_Branch_For_Sales read by index.
    ''' </summary>
    Private Sub Show_EmpOfBranch()
        Dim objItem As ListViewItem

        Try
            dsLogin.Tables("EmpOfBranch").Clear()
        Catch ex As Exception
        End Try

        Try
            lsvBranch.Items.Clear()
            Call EmployeeObj.Select_EmpOfBranch(dsLogin, txtEmpCode.Text)
            Dim dr As DataRow

            For Each dr In dsLogin.Tables("EmpOfBranch").Rows
                objItem = New ListViewItem
                With objItem
                    If CV.String(dr("EmpCode")) <> "" Then
                        .Checked = True
                    Else
                        .Checked = False
                    End If
                    .Text = CV.String(dr("CompanyName"))
                    .SubItems.Add(CV.String(dr("BranchName")))

                    '---------------------------------------Hide
                    .SubItems.Add(CV.String(dr("CompanyID")))
                    .SubItems.Add(CV.String(dr("BranchCode")))
                    '---------------------------------------

                End With
                Me.lsvBranch.Items.Add(objItem)
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_EmpOfBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    Private Function Save_Employee() As Boolean
        ' Copies the controls into rEmployee and then adds or edits according to _newrow. Returns
        ' whatever Add_Employee or Edit_Employee returns, or False after an exception.
        Try
            With rEmployee
                .EmpCode = txtEmpCode.Text
                .EmpName = txtEmpName.Text
                ' Maps the status back using the item order set up in Show_EmpStatus.
                If cboEmpStatus.Text = "Normal" Then
                    .EmpStatus = "N"
                Else
                    .EmpStatus = "H"
                End If

                ' Throws if no row of the position list is selected; validation has already
                ' refused index 0.
                .PositionCode = cboPosition.SelectedValue.ToString
                .ManagerNo = txtManagerNo.Text
                .CompanyID = _CompanyID
                If _PositionLevel = 1 Then
                    ' Stores the first checked branch in list order. When several branches are
                    ' checked, the remaining ones are saved only as rows in Save_EmpOfBranch.
                    .BranchCode = Me.Get_Emp_Branch_For_Sales
                Else
                    .BranchCode = Me.Get_Emp_Branch_For_Sales
                End If

                .PersonelID = txtPersonelID.Text
                .Address1 = txtAddress1.Text
                .Address2 = txtAddress2.Text
                .Tumbol = txtTumbol.Text
                ' Index 0 and -1 leave AmphurCode and ProvCode as they were, so in edit mode the
                ' stored codes survive when no later entry is picked.
                If cboAmphur.SelectedIndex <> 0 And cboAmphur.SelectedIndex <> -1 Then .AmphurCode = cboAmphur.SelectedValue.ToString
                If cboProvince.SelectedIndex <> 0 And cboProvince.SelectedIndex <> -1 Then .ProvCode = cboProvince.SelectedValue.ToString
                .Postcode = txtPostCode.Text
                .Phone = txtTelephone.Text
                .Email = txtEmail.Text
                .Contact1 = txtContact1.Text
                .Contact2 = txtContact2.Text
                ' The birthday is always written from the picker, even if it was never changed.
                .BirthDay = CV.StringDateEN(dtBirthDay.Value)

                If _newrow Then
                    Save_Employee = EmployeeObj.Add_Employee(rEmployee)
                Else
                    Save_Employee = EmployeeObj.Edit_Employee(rEmployee)
                End If

            End With

        Catch ex As Exception
            Save_Employee = False
            MessageBox.Show(ex.Message, "Save_Employee", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Repeats the checks of Validate_UserAccountData, then hashes the password and saves. Each
    ''' Exit Function returns the Boolean default False, which makes btnSave_Click roll back.
    ''' </summary>
    Private Function Save_UserAccount() As Boolean
        Dim flgExpired As Boolean
        Dim Msg As String

        If txtUserID.Text.Trim = "" OrElse txtUserName.Text.Trim = "" Then
            Msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "UserID", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' A new account needs both password boxes filled. An existing account needs them to match
        ' only when a new password is typed.
        If Not rUserAccount.IsRecord Then
            If txtPassword.Text.Trim = "" OrElse txtPasswordConfirm.Text.Trim = "" Then
                Msg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Password", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Function
            End If
        Else
            If txtPassword.Text.Trim <> "" Then
                If txtPassword.Text.Trim <> txtPasswordConfirm.Text.Trim Then
                    Msg = "Invalid data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Confirm Password", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
            End If
        End If

        ' Also stops a new account whose two password boxes differ.
        If txtPassword.Text.Trim <> txtPasswordConfirm.Text.Trim Then
            Msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Confirm Password", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Index 0 of the group list counts as no group.
        If cboGroupAccount.Text.Trim = "" OrElse cboGroupAccount.SelectedIndex = 0 Then
            Msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        Try
            With rUserAccount
                .UserID = txtUserID.Text
                .UserName = txtUserName.Text

                If .IsRecord Then
                    If txtPassword.Text.Trim <> "" Then
                        ' Hashes the typed password with SimpleHash, MD5 and the
                        ' SimpleHash.LANRERO_BYTE argument, then checks the result against the
                        ' same text with VerifyHash; a failed round trip aborts the save. With a
                        ' blank password on an existing account this step is skipped and Password
                        ' stays as loaded.
                        .Password = SimpleHash.ComputeHash(txtPassword.Text, SimpleHash.Algorithm.MD5, SimpleHash.LANRERO_BYTE)
                        flgExpired = SimpleHash.VerifyHash(txtPassword.Text, SimpleHash.Algorithm.MD5, .Password)

                        If Not flgExpired Then
                            Msg = "Invalid data."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Exit Function
                        End If
                    End If
                Else
                    ' A new account always gets a hashed password here; validation has already
                    ' required one.
                    .Password = SimpleHash.ComputeHash(txtPassword.Text, SimpleHash.Algorithm.MD5, SimpleHash.LANRERO_BYTE)
                    flgExpired = SimpleHash.VerifyHash(txtPassword.Text, SimpleHash.Algorithm.MD5, .Password)

                    If Not flgExpired Then
                        Msg = "Invalid data."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                End If

                ' Never-expire clears the count and the date. Otherwise, with 30 in nudNumDate,
                ' NumExpired becomes 30 and DateExpired is today plus 30 days, passed through
                ' CV.StringDateEN. The Int16 conversion throws for values above 32767, which ends
                ' in the Catch.
                If chbPwdNeverExpired.Checked Then
                    .PwdNeverExpired = 1
                    .NumExpired = 0
                    .DateExpired = ""
                Else
                    .PwdNeverExpired = 0
                    .NumExpired = CType(Me.nudNumDate.Value, System.Int16)
                    .DateExpired = CV.StringDateEN(Today.AddDays(.NumExpired))
                End If
                If chbActive.Checked Then
                    .Active = 1
                Else
                    .Active = 0
                End If

                If cboGroupAccount.Text.Trim <> "" Then .GroupID = cboGroupAccount.SelectedValue.ToString
                ' Links the account to the employee code that was just saved, which is why
                ' Save_Employee must run first.
                .EmpCode = rEmployee.EmpCode
                Save_UserAccount = UserAccountObj.Save_UserAccount(rUserAccount)

            End With

        Catch ex As Exception
            Save_UserAccount = False
            MessageBox.Show(ex.Message, "Save_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Replaces the employee's branch rows: calls Delete_EmpOfBranch for the employee code, then
    ''' inserts the new set. Starts as True, so a level other than 1 with nothing checked returns
    ''' success; Validate_Branch stops that case before saving.
    ''' </summary>
    Private Function Save_EmpOfBranch() As Boolean
        Save_EmpOfBranch = True

        Dim rEmpOfBranch As New Employee.EmpOfBranchRecord
        ' Resets the record to its default before filling it. The same record is reused for every
        ' insert, with only CompanyID and BranchCode changing.
        rEmpOfBranch = Nothing

        Try
            With rEmpOfBranch
                .IsRecord = False
                .EmpCode = rEmployee.EmpCode

                'Delete EmpOfBranch
                Call EmployeeObj.Delete_EmpOfBranch(.EmpCode)
                ' Level 1 saves one row for the first checked branch and pairs it with _CompanyID
                ' rather than with that row's CompanyID column.
                If _PositionLevel = 1 Then
                    .CompanyID = _CompanyID
                    .BranchCode = Me.Get_Emp_Branch_For_Sales
                    Save_EmpOfBranch = EmployeeObj.Save_EmpOfBranch(rEmpOfBranch)
                Else
                    ' Other levels save one row per checked item, using the hidden CompanyID and
                    ' BranchCode columns. The loop stops at the first failed insert so that the
                    ' False reaches btnSave_Click.
                    For Each selItem As ListViewItem In Me.lsvBranch.Items
                        If selItem.Checked Then
                            .CompanyID = CV.String(selItem.SubItems(2).Text)
                            .BranchCode = CV.String(selItem.SubItems(3).Text)
                            Save_EmpOfBranch = EmployeeObj.Save_EmpOfBranch(rEmpOfBranch)
                            If Save_EmpOfBranch = False Then Exit For
                        End If
                    Next
                End If
            End With
        Catch ex As Exception
            Save_EmpOfBranch = False
            MessageBox.Show(ex.Message, "Save_EmpOfBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function

    '-------------------------------------------------------------------------------
    Private Function Save_Sales() As Boolean
        ' Creates or updates the sales record keyed by the employee code. An existing record only
        ' gets name, supervisor, company, branch and Active refreshed, so its numbering and
        ' discount settings are kept. On an exception the function value is never assigned, so it
        ' returns False.
        Dim rSales As New Sales.SalesType
        rSales = Nothing

        Try
            rSales = SalesObj.Get_Sales(txtEmpCode.Text)
            With rSales
                If .IsRecord Then
                    .SalesNo = txtEmpCode.Text
                    .SalesName = txtEmpName.Text
                    ' A supervisor is its own supervisor; otherwise the manager number becomes
                    ' SupNo.
                    If chbSupervisorSales.Checked Then
                        .SupNo = txtEmpCode.Text
                    Else
                        .SupNo = txtManagerNo.Text
                    End If
                    .CompanyID = _CompanyID
                    .BranchCode = Me.Get_Emp_Branch_For_Sales
                    .Active = 1
                Else
                    .SalesNo = txtEmpCode.Text
                    .SalesName = txtEmpName.Text

                    If chbSupervisorSales.Checked Then
                        .SupNo = txtEmpCode.Text
                    Else
                        .SupNo = txtManagerNo.Text
                    End If
                    .CompanyID = _CompanyID
                    .BranchCode = Me.Get_Emp_Branch_For_Sales

                    ' Defaults for a new sales record: each document type gets format_Default plus
                    ' its own two-letter prefix.
                    .VanNo = "000"
                    .PaymentCode = ""
                    .OrderType = "VS"
                    .Passwd = ""
                    .OrderFormat = format_Default
                    .OrderNo = "IV"
                    .RefundFormat = format_Default
                    .RefundNo = "RT"
                    .ReqFormat = format_Default
                    .ReqNo = "RQ"
                    .CountFormat = format_Default
                    .CountNo = "CS"
                    .RewardFormat = format_Default
                    .RewardNo = "RW"
                    .PaymentFormat = format_Default
                    .PaymentNo = "PM"
                    .POrderFormat = format_Default
                    .POrderNo = "OB"
                    .BuyBottleFormat = format_Default
                    .BuyBottleNo = "BB"
                    .CaseInsuranceFormat = format_Default
                    .CaseInsuranceNo = "CI"
                    .CaseRefundFormat = format_Default
                    .CaseRefundNo = "CT"
                    .TempInvFormat = format_Default
                    .TempInvNo = "IR"
                    .TransferFormat = format_Default
                    .TransferNo = "MT"
                    .InvoiceTBFormat = format_Default
                    .InvoiceTBNo = "TV"
                    .InvCRTBFormat = format_Default
                    .InvCRTBNo = "TR"
                    .ReturnTBFormat = format_Default
                    .ReturnTBNo = "TT"
                    .ExchangeFormat = format_Default
                    .ExchangeNo = "EX"
                    .CustStockFormat = format_Default
                    .CustStockNo = "CC"
                    .SurveyFormat = format_Default
                    .SurveyNo = "SV"
                    .PaymentTBFormat = format_Default
                    .PaymentTBNo = "PT"
                    .BillingFormat = format_Default
                    .BillingNo = "CL"
                    .BillingTBFormat = format_Default
                    .BillingTBNo = "CP"

                    .ItemDisc = 0
                    .GroupDisc = 1
                    .CustDisc = 1
                    .ShopTypeDisc = 1
                    .UseGPS = 1
                    .GPSAutoApproved = 1

                    .Active = 1

                End If
                Save_Sales = SalesObj.Save_Sales_Employee(rSales)
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    '-----------------------------------------------------
    Private Function Validate_EmployeeData() As Boolean
        ' Requires a code and a name, a chosen position (index 0 is refused) and a company ID, and
        ' in add mode checks that the code is not already stored. Each failure shows a message and
        ' returns False; the duplicate case also returns focus to the code box.
        Dim Msg As String
        Try
            If txtEmpCode.Text.Trim = "" OrElse txtEmpName.Text.Trim = "" Then
                Msg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "EmpCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return False
            End If

            If cboPosition.SelectedIndex = 0 Then
                Msg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Position", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return False
            End If

            If _CompanyID = "" Then
                Msg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Company", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return False
            End If

            If _newrow Then
                If EmployeeObj.Exist_Employee(txtEmpCode.Text) Then
                    Msg = "Duplicate record."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Exist Employee", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Me.txtEmpCode.Focus()
                    Me.txtEmpCode.SelectAll()
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Validate_EmployeeData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Called only for position "P01". A manager number is required and must pass
    ''' Exist_Employee_Manager for the current level and the checked branches. A blank or unknown
    ''' number is cleared together with its name label. When Validate_Branch fails, this returns
    ''' False after that routine's own message, and any exception also returns False.
    ''' </summary>
    Private Function Validate_Manager() As Boolean
        Dim Msg As String
        Dim _BranchCodeString As String
        Validate_Manager = False

        Try
            If txtManagerNo.Text <> "" Then
                _BranchCodeString = ""
                If Validate_Branch(_BranchCodeString) Then
                    If Not EmployeeObj.Exist_Employee_Manager(_PositionLevel, _BranchCodeString, txtManagerNo.Text) Then
                        Msg = "Invalid data."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Commander", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Validate_Manager = False
                        lblManagerName.Text = ""
                        txtManagerNo.Text = ""
                        txtManagerNo.Focus()
                        Exit Function
                    End If
                Else
                    Exit Function
                End If
            Else
                Msg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Commander", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Validate_Manager = False
                lblManagerName.Text = ""
                txtManagerNo.Text = ""
                txtManagerNo.Focus()
                Exit Function
            End If

            Return True
        Catch ex As Exception
            Validate_Manager = False
        End Try
    End Function

    ''' <summary>
    ''' Runs the same checks as the start of Save_UserAccount, but before the transaction opens.
    ''' btnSave_Click calls it only when a user ID is entered.
    ''' </summary>
    Private Function Validate_UserAccountData() As Boolean
        Dim Msg As String
        Try

            If txtUserID.Text.Trim = "" OrElse txtUserName.Text.Trim = "" Then
                Msg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "UserID", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return False
            End If

            If Not rUserAccount.IsRecord Then
                If txtPassword.Text.Trim = "" OrElse txtPasswordConfirm.Text.Trim = "" Then
                    Msg = "Invalid data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Password", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Return False
                End If
            Else
                If txtPassword.Text.Trim <> "" Then
                    If txtPassword.Text.Trim <> txtPasswordConfirm.Text.Trim Then
                        Msg = "Invalid data."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Confirm Password", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Return False
                    End If
                End If
            End If

            If txtPassword.Text.Trim <> txtPasswordConfirm.Text.Trim Then
                Msg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Confirm Password", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return False
            End If

            If cboGroupAccount.Text.Trim = "" OrElse cboGroupAccount.SelectedIndex = 0 Then
                Msg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    '----------------------------------------------------------------------------
    Private Function Validate_Branch(Optional ByRef iBranchCodeString As String = "") As Boolean
        Dim Msg As String
        Validate_Branch = False

        Try
            If _PositionLevel = 1 Then
                If lsvBranch.CheckedItems.Count = 1 Then
                    Validate_Branch = True
                Else
                    Msg = "Please firstly select the branch."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Branch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Me.TabControl1.SelectedTab = Me.TabPageBranch
                    Validate_Branch = False
                    Exit Function
                End If
            End If


            ' With branches A and B checked, the string grows to mFunction.CSQ("A") & "," &
            ' mFunction.CSQ("B") & ",", and the trailing comma is removed below.
            For Each selItem As ListViewItem In Me.lsvBranch.Items
                If selItem.Checked Then
                    Validate_Branch = True
                    iBranchCodeString &= mFunction.CSQ(CV.String(selItem.SubItems(3).Text)) & ","
                End If
            Next

            If iBranchCodeString.EndsWith(",") Then
                iBranchCodeString = iBranchCodeString.Substring(0, iBranchCodeString.Length - 1)
            End If

            If Not Validate_Branch Then
                Msg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Branch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Me.TabControl1.SelectedTab = Me.TabPageBranch
                Validate_Branch = False
                Exit Function
            End If
        Catch ex As Exception
            Validate_Branch = False

        End Try
    End Function

    '------------------------------------------------------------------------------
    Private Function Get_Emp_Branch_For_Sales() As String
        ' Returns the branch code of the first checked item in list order, or an empty string when
        ' nothing is checked or the read fails.
        Get_Emp_Branch_For_Sales = ""

        Try
            For Each selItem As ListViewItem In Me.lsvBranch.Items
                If selItem.Checked Then
                    Get_Emp_Branch_For_Sales = CV.String(selItem.SubItems(3).Text)
                    Exit For
                End If
            Next
        Catch ex As Exception
            Get_Emp_Branch_For_Sales = ""
        End Try

    End Function


    '-------------------------------------------------------------------------------
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Validation runs in this order: employee fields, then the manager (position "P01" only),
        ' then branches, then the account when a user ID is typed. Each step shows its own message
        ' and stops before any transaction starts.
        If Validate_EmployeeData() = False Then Exit Sub

        If cboPosition.SelectedValue = "P01" Then
            If Not Validate_Manager() Then
                Exit Sub
            End If
        End If

        Dim _BranchCodeString As String = ""
        If Not Validate_Branch(_BranchCodeString) Then
            Exit Sub
        End If

        If txtUserID.Text.Trim <> "" Then
            If Not Validate_UserAccountData() Then
                Exit Sub
            End If
        End If

        Dim msg As String
        Dim saveret As Boolean

        Try
            ' The saves run in dependency order inside one transaction. The employee comes first,
            ' because later saves take rEmployee.EmpCode. Then come the branch rows, a sales
            ' record for level 1 or for level 2 supervisors, and last the account when a user ID
            ' is given. A False from any step skips the remaining steps.
            Call EmployeeObj.BEGIN_TRANS()

            saveret = Save_Employee()
            If saveret Then
                saveret = Save_EmpOfBranch()
                If saveret Then
                    If _PositionLevel = 1 Then
                        saveret = Save_Sales()
                    ElseIf _PositionLevel = 2 And chbSupervisorSales.Checked = True Then
                        saveret = Save_Sales()
                    End If
                    If saveret AndAlso txtUserID.Text.Trim <> "" Then
                        saveret = Save_UserAccount()
                    End If
                End If
            End If

            If saveret Then
                ' On success the code is kept for the caller. IsModified is cleared before
                ' DialogResult is set so that FormClosing does not prompt again. Setting
                ' DialogResult closes a form shown with ShowDialog.
                Call EmployeeObj.COMMIT_TRANS()
                _employeecode = txtEmpCode.Text
                gUpdateStatus = UpdateRecord.COMPLETE
                msg = "The data have been successfully saved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                IsModified = False
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                ' A failed step rolls back the transaction, and the form stays open with focus on
                ' the code box.
                Call EmployeeObj.ROLLBACK_TRANS()
                Me.txtEmpCode.Focus()
            End If

        Catch ex As Exception
            ' An exception escaping the save steps also rolls back, then reports the error.
            Call EmployeeObj.ROLLBACK_TRANS()
            MessageBox.Show("Could not save employee.!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Me.txtEmpCode.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' Marks the edit as cancelled for the caller. Closing still passes through FormClosing, which
    ''' can offer to save pending edits.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Opens frmSelectManager filtered by the current level and the checked branches, after the
    ''' same position and branch checks that saving uses. Choosing a manager fills the number and
    ''' the name and marks the form modified.
    ''' </summary>
    Private Sub btnManagerLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManagerLookup.Click
        If Not Loaded Then Exit Sub

        If cboPosition.SelectedIndex = 0 Then
            Dim Msg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Position", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            Dim _BranchCodeString As String = ""
            If Not Validate_Branch(_BranchCodeString) Then
                Exit Sub
            End If

            Dim f As New frmSelectManager()
            f.PositionLevel = _PositionLevel
            f.BranchCodeString = _BranchCodeString

            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtManagerNo.Text = f.ManagerCode
                If txtManagerNo.Text.Trim <> "" Then
                    lblManagerName.Text = EmployeeObj.Get_EmployeeName(txtManagerNo.Text)
                End If
                Me.IsModified = True
            End If
            f.Dispose()
            f.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnManagerLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Once Loaded is True, reloads the branch list for the chosen company; empty text skips the
    ''' reload.
    ''' </summary>
    Private Sub cboCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCompany.SelectedIndexChanged
        If Not Loaded Then Exit Sub
        Try
            If cboCompany.Text <> "" Then
                Call Show_Branch(cboCompany.SelectedValue.ToString)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "cboCompany", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads cboAmphur for the chosen province. Show_Employee_Data also calls this directly to
    ''' prepare the amphur list before it selects the stored amphur.
    ''' </summary>
    Private Sub cboProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProvince.SelectedIndexChanged
        If Not Loaded Then Exit Sub
        Try
            If Me.cboProvince.Text <> "" Then
                Call Show_Amphur(cboProvince.SelectedValue.ToString)
            End If
            Me.IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "cboProvince", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks UserAccountObj.Verify_UserID about the typed ID. True moves focus on to the user name;
    ''' False returns focus to the user ID for another entry. A blank ID does nothing, and the
    ''' Finally restores the cursor on every path, including that early exit.
    ''' </summary>
    Private Sub btnVerifyUserID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerifyUserID.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Msg As String

        Try
            If txtUserID.Text.Trim = "" Then Exit Sub

            If UserAccountObj.Verify_UserID(txtUserID.Text) Then
                Msg = "The user ID has been used."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Verify UserID", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                txtUserName.Focus()
                txtUserName.SelectAll()
            Else
                Msg = "The user ID has been used."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Verify UserID", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtUserID.Focus()
                txtUserID.SelectAll()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnVerifyUserID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Reads the level of the new position and shows it; level 2 displays "Level : 2". It also
    ''' re-applies the "X" code rule for the supervisor box and colours the manager box pink for
    ''' "P01", the position whose manager is validated on save. If any step throws, the level falls
    ''' back to 0 and its label is cleared.
    ''' </summary>
    Private Sub cboPosition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPosition.SelectedIndexChanged
        If Not Loaded Then Exit Sub

        Try
            If cboPosition.Text.Trim <> "" Then
                _PositionLevel = EmployeeObj.Get_PositionLevel(cboPosition.SelectedValue.ToString)
                lblPositionLevel.Text = "Level : " & _PositionLevel.ToString("##0")

                If _PositionLevel = 1 Then
                    lsvBranch.Enabled = True
                Else
                    lsvBranch.Enabled = True
                End If
            End If

            If txtEmpCode.Text.StartsWith("X") AndAlso _PositionLevel = 2 Then
                chbSupervisorSales.Checked = True
            Else
                chbSupervisorSales.Checked = False
            End If


            If cboPosition.SelectedValue.ToString.ToUpper = "P01".ToUpper Then
                txtManagerNo.BackColor = Color.Pink
            Else
                txtManagerNo.BackColor = SystemColors.Window
            End If

            Me.IsModified = True
        Catch ex As Exception
            _PositionLevel = 0
            lblPositionLevel.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Hides the days-to-expire box while the password never expires; Save_UserAccount then stores
    ''' zero days.
    ''' </summary>
    Private Sub chbPwdNeverExpired_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbPwdNeverExpired.CheckedChanged
        Try
            nudNumDate.Visible = Not (chbPwdNeverExpired.Checked)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves on to the next control by sending a Tab key. The other KeyDown handlers below do
    ''' the same for their own boxes.
    ''' </summary>
    Private Sub txtUserID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserID.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtUserID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.TextChanged

    End Sub

    Private Sub txtUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged

    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged

    End Sub

    Private Sub txtPasswordConfirm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPasswordConfirm.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtPasswordConfirm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPasswordConfirm.TextChanged

    End Sub

    ''' <summary>
    ''' Re-applies the "X" supervisor rule before moving on, so the box is right even when the level
    ''' changed after the code was typed.
    ''' </summary>
    Private Sub txtEmpCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmpCode.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                If txtEmpCode.Text.StartsWith("X") AndAlso _PositionLevel = 2 Then
                    chbSupervisorSales.Checked = True
                Else
                    chbSupervisorSales.Checked = False
                End If
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the supervisor box in step with every change of the code, including text set by
    ''' Show_Employee_Data.
    ''' </summary>
    Private Sub txtEmpCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmpCode.TextChanged
        Try
            If txtEmpCode.Text.StartsWith("X") AndAlso _PositionLevel = 2 Then
                chbSupervisorSales.Checked = True
            Else
                chbSupervisorSales.Checked = False
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtEmpName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmpName.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtEmpName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmpName.TextChanged

    End Sub

    Private Sub txtPersonelID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPersonelID.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtPersonelID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPersonelID.TextChanged

    End Sub

    Private Sub txtAddress1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddress1.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtAddress1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddress1.TextChanged

    End Sub

    Private Sub txtAddress2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddress2.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtAddress2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddress2.TextChanged

    End Sub

    Private Sub txtTumbol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTumbol.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtTumbol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTumbol.TextChanged

    End Sub

    Private Sub txtPostCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPostCode.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtPostCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPostCode.TextChanged

    End Sub

    Private Sub txtTelephone_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTelephone.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtTelephone_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTelephone.TextChanged

    End Sub

    Private Sub txtEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtEmail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged

    End Sub

    Private Sub txtContact1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContact1.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtContact1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContact1.TextChanged

    End Sub

    Private Sub txtContact2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContact2.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtContact2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContact2.TextChanged

    End Sub

    ''' <summary>
    ''' Renames the account's user ID: it asks for a new ID and, if Change_UserID succeeds, reloads
    ''' the account, which is found again from the employee code.
    ''' </summary>
    Private Sub btnDeleteUserID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteUserID.Click
        Dim Msg As String

        If txtEmpCode.Text.Trim = "" Then
            Msg = "Invalid employee data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If txtUserID.Text.Trim = "" OrElse txtUserName.Text.Trim = "" Then
            Msg = "Invalid user data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "UserID", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try

            Dim strMsg As String = LanguageRM.Get_Language("Current User ID") & ":" & txtUserID.Text & vbCrLf & vbCrLf & LanguageRM.Get_Language("Please Entry New User ID.")
            Dim answer As String = InputBox(strMsg, "Change User ID")

            ' InputBox returns an empty string when cancelled, so both a cancel and a blank entry
            ' end here.
            If answer.Trim = "" Then
                Msg = "Cannot change the user ID."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Result Change", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            Else
                If txtUserID.Text.Trim <> "" Then

                    ' A False result shows nothing and leaves the form as it was.
                    If UserAccountObj.Change_UserID(txtUserID.Text.Trim, answer.Trim) Then
                        Msg = "The user ID has been successfully changed."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Result Change", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Show_UserAccount_Data()
                    End If

                End If
            End If



        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnDeleteUserID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected amphur's value, the AmphurCode column, into the postcode box; the
    ''' literal " #0Select" value clears the box instead. The _LoadedAmphur guard keeps a rebinding
    ''' of the list from writing into the box.
    ''' </summary>
    Private Sub cboAmphur_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAmphur.SelectedIndexChanged
        If Not _LoadedAmphur Then Exit Sub

        Try
            If cboAmphur.SelectedValue.ToString = " #0Select" Then
                txtPostCode.Text = ""
            Else
                txtPostCode.Text = cboAmphur.SelectedValue.ToString
            End If
            Me.IsModified = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Level 1 allows one checked branch. Checking a second shows a message and unchecks the new
    ''' item, which raises this event again with the count back at one. Once Loaded is True, any
    ''' check change marks the form modified.
    ''' </summary>
    Private Sub lsvBranch_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lsvBranch.ItemChecked
        If Not Loaded Then Exit Sub

        Dim Msg As String

        Try
            If _PositionLevel = 1 Then
                If lsvBranch.CheckedItems.Count <= 1 Then
                Else
                    Msg = "Only one branch can be selected."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Branch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    e.Item.Checked = False
                    Me.TabControl1.SelectedTab = Me.TabPageBranch
                End If
            End If
            Me.IsModified = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lsvBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvBranch.SelectedIndexChanged

    End Sub

    Private Sub dtBirthDay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtBirthDay.ValueChanged
        ' This handler and the ones below mark the form modified without checking Loaded, which is
        ' why Load clears IsModified at its end.
        Me.IsModified = True
    End Sub

    Private Sub cboGroupAccount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGroupAccount.SelectedIndexChanged
        Me.IsModified = True
    End Sub

    Private Sub nudNumDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudNumDate.ValueChanged
        Me.IsModified = True
    End Sub

    Private Sub cboEmpStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEmpStatus.SelectedIndexChanged
        Me.IsModified = True
    End Sub
End Class
