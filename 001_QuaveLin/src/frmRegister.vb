' Shows this PC's hardware and system details next to any saved registration data, and lets the
' user send a name, mobile, email and company code to a back office. Load runs its steps in a
' fixed order: Show_Register copies the caller's status into RegisterStatus, and
' Show_Status_Register then reads it. ActivedStatus and Message must be set before the form loads,
' because Load reads them. The Register click checks the inputs and builds a JObject of device and
' user details. If BackOffice_Register succeeds, it updates the shared registration values and
' calls Software_Register. The wizard methods move through WizardGroupBox using current_groupbox
' as the index.
Imports Newtonsoft.Json.Linq

Public Class frmRegister

    ''' <summary>
    ''' These are the wizard pages in order, and current_groupbox indexes the one now visible; the
    ''' Back, Next and Register buttons are enabled according to that position.
    ''' </summary>
    Private WizardGroupBox() As GroupBox

    Private current_groupbox As Integer = 0

    Private Result As Boolean = False
    Private _actived_status As String = ""
    Private _message As String = ""

    ''' <summary>
    ''' Write-only input that must be set before Load, which copies it into RegisterStatus and onto
    ''' the first line of the status label.
    ''' </summary>
    Friend WriteOnly Property ActivedStatus() As String
        Set(ByVal value As String)
            _actived_status = value
        End Set
    End Property

    ''' <summary>
    ''' Text added as a second line under the status in lblRegisterStatus.
    ''' </summary>
    Friend WriteOnly Property Message() As String
        Set(ByVal value As String)
            _message = value
        End Set
    End Property

    Private Sub frmRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        Set_Language(Me)

        Show_Information()

        Show_Register()

        Show_Status_Register()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Show_Information()
        Try

            Read_Information()

            ' Read_Information fills the shared identifier and system values. If it throws, only
            ' the four hardware boxes are cleared, and the OS, name and manufacturer boxes keep
            ' whatever they held.
            txtCPUID.Text = CPU_ID
            txtMBSN.Text = MB_SN
            txtHDDSN.Text = HDD_SN
            txtMacAddress.Text = MAC_ADDRESS
            txtOS.Text = OS
            txtSystemType.Text = SystemType
            txtManufacturer.Text = Manufacturer
            txtPCName.Text = PCName
            txtUserName.Text = UserName

        Catch ex As Exception
            txtCPUID.Text = ""
            txtMBSN.Text = ""
            txtHDDSN.Text = ""
            txtMacAddress.Text = ""
        End Try
    End Sub

    Private Sub Show_Register()
        Try

            ' The caller's status replaces RegisterStatus before Update_RegisterStatus and
            ' Read_Register run; any error is shown in a message box, and the load continues.
            RegisterStatus = _actived_status
            Update_RegisterStatus()

            Read_Register()

            txtRegisterName.Text = Register.Name
            txtRegisterMobile.Text = Mobile
            txtRegisterEmail.Text = Email
            txtRegisterCompany.Text = CompanyCode

            txtRegisterName.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Register", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub Show_Status_Register()
        Try

            lblRegisterStatus.Text = " Register Status : " + _actived_status
            lblRegisterStatus.Text &= vbCrLf & " " & _message

            ' The comparison is lowercase, so "Active" and "ACTIVE" also match. Any of the four
            ' listed statuses locks the form: Register is hidden and both group boxes are
            ' disabled. Any other value, including an empty one, leaves the form editable. Errors
            ' in this method are swallowed.
            Select Case RegisterStatus.ToLower
                Case "active", "inactive", "waiting", "close"
                    btnRegister.Visible = False
                    btnRegister.Enabled = False
                    lblRegisterStatus.Text &= vbCrLf & " Please waiting for register within 24 hrs."
                    gbPCInfo.Enabled = False
                    gbRegister.Enabled = False
                Case Else

            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub First_GroupBox()

        Try

            ' Hides both group boxes and then shows only the current page filling the form. Back
            ' starts disabled, Next enabled and Register off.
            gbPCInfo.Visible = False
            gbRegister.Visible = False

            btnBack.Enabled = False
            btnNext.Enabled = True
            btnRegister.Enabled = False
            btnCancel.Enabled = True


            With WizardGroupBox(current_groupbox)
                .Dock = DockStyle.Fill
                .Visible = True
            End With

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Next_GroupBox()

        Try

            WizardGroupBox(current_groupbox).Visible = False

            ' Example with three pages (indexes 0 to 2): moving from 1 to 2 reaches Length - 1, so
            ' Next is disabled and Register enabled. Disabling Next is the only thing that stops
            ' the index from running past the end.
            current_groupbox += 1
            If current_groupbox = (WizardGroupBox.Length - 1) Then
                btnNext.Enabled = False
                btnRegister.Enabled = True
            End If

            btnBack.Enabled = True

            With WizardGroupBox(current_groupbox)
                .Dock = DockStyle.Fill
                .Visible = True
            End With

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Back_GroupBox()

        Try

            WizardGroupBox(current_groupbox).Visible = False

            ' Reaching index 0 disables Back. Register is always turned off here because stepping
            ' back leaves the last page.
            current_groupbox -= 1

            If current_groupbox = 0 Then

                btnBack.Enabled = False

            End If

            btnNext.Enabled = True
            btnRegister.Enabled = False

            With WizardGroupBox(current_groupbox)
                .Dock = DockStyle.Fill
                .Visible = True
            End With

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click

        Dim result As String

        ' Fields are checked in the order name, mobile, email, company. The first blank one,
        ' including whitespace-only, shows a warning titled with that field's name and stops the
        ' registration.
        If txtRegisterName.Text.Trim = "" Then
            result = "Invalid data."
            MessageAlert.Show_NoHeader(Get_Language(result), "Name", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            Exit Sub
        End If
        If txtRegisterMobile.Text.Trim = "" Then
            result = "Invalid data."
            MessageAlert.Show_NoHeader(Get_Language(result), "Mobile", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            Exit Sub
        End If
        If txtRegisterEmail.Text.Trim = "" Then
            result = "Invalid data."
            MessageAlert.Show_NoHeader(Get_Language(result), "Email", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If txtRegisterCompany.Text.Trim = "" Then
            result = "Invalid data."
            MessageAlert.Show_NoHeader(Get_Language(result), "Company Code", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Kept disabled while the request runs so it cannot be sent twice; every failure path
        ' below re-enables it.
        btnRegister.Enabled = False

        Try

            ' Combines the identifiers gathered by Read_Information with the trimmed form entries.
            ' The key names are all distinct, so no Add call conflicts with another.
            Dim objRegister As New JObject
            objRegister.Add("deviceid", DEVICE_ID)
            objRegister.Add("os", OS)
            objRegister.Add("systemtype", SystemType)
            objRegister.Add("manufacturer", Manufacturer)
            objRegister.Add("pcname", PCName)
            objRegister.Add("username", UserName)
            objRegister.Add("cpuid", CPU_ID)
            objRegister.Add("mb_sn", MB_SN)
            objRegister.Add("hdd_sn", HDD_SN)
            objRegister.Add("macaddress", MAC_ADDRESS)
            objRegister.Add("name", txtRegisterName.Text.Trim)
            objRegister.Add("mobile", txtRegisterMobile.Text.Trim)
            objRegister.Add("email", txtRegisterEmail.Text.Trim)
            objRegister.Add("company", txtRegisterCompany.Text.Trim)

            If BackOffice_Register(objRegister) Then

                ' Once the back office accepts, the shared values are overwritten and
                ' RegisterStatus becomes "waiting" before Software_Register is called. Its outcome
                ' is read from JSON_Result.Status, where "0" means success.
                DeviceID = DEVICE_ID
                Register.Name = txtRegisterName.Text.Trim
                Mobile = txtRegisterMobile.Text.Trim
                Email = txtRegisterEmail.Text.Trim
                CompanyCode = txtRegisterCompany.Text.Trim
                InstallationDate = CurrentDate
                RegisterStatus = "waiting"
                Software_Register()

                ' On this failure path the shared values already hold the new data and "waiting",
                ' even though the user is told registration failed.
                If Not JSON_Result.Status.Equals("0") Then
                    result = "Register not successful."
                    MessageAlert.Show_NoHeader(Get_Language(result), "ws register", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    btnRegister.Enabled = True
                    Exit Sub
                End If

                result = "Register successful."
                MessageAlert.Show_NoHeader(Get_Language(result), "ws register", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                ' Locks the form after success. Show_Status_Register still prints the status first
                ' passed through ActivedStatus, but its Select now sees "waiting", so the 24-hour
                ' note is added.
                btnRegister.Visible = False
                btnRegister.Enabled = False
                gbRegister.Enabled = False

                Show_Status_Register()
            Else
                ' BackOffice_Register is True only for status "0": a refusal or no answer.
                result = "Register not successful."
                MessageAlert.Show_NoHeader(Get_Language(result), "ws register", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                btnRegister.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnRegister", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            btnRegister.Enabled = True
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            ' Next_GroupBox catches its own exceptions, so this handler only adds protection
            ' around the call itself.
            Next_GroupBox()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnNext", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            Back_GroupBox()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnBack", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Setting Cancel lets a caller using ShowDialog tell a user cancel from other ways of
            ' closing.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnCancel", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
    End Sub

End Class
