''' <summary>
''' A modal form for adding or editing one warehouse record: its number, name, branch, stock-update
''' flag, coordinates and four contacts. The caller sets NewRow and VanNo before showing it. Load
''' either fills the fields from the stored record or prepares an empty entry. Save validates the
''' input, writes the fields back into rVan, and either inserts or updates it through VanObj. The
''' outcome reaches the caller through DialogResult and gUpdateStatus. IsModified is shared by the
''' key, combo and closing handlers, so the form can offer to save unsaved edits on close.
''' </summary>
Public Class frmEntryWarehouse
    Private _newrow As Boolean
    Private _vanno As String

    Private BranchObj As New Branch
    Private dsBranch As DataSet
    Private VanObj As New Van
    ''' <summary>
    ''' Holds the record being edited; Show_WarehouseData loads it and btnSave_Click overwrites its
    ''' fields before saving.
    ''' </summary>
    Private rVan As Van.VanType
    Private _CompanyID As String

    Private Loaded As Boolean
    ''' <summary>
    ''' Set by typing or by a branch change; cleared after loading and after a successful save.
    ''' FormClosing reads it to decide whether to prompt.
    ''' </summary>
    Private IsModified As Boolean

    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    Public Property VanNo() As String
        Get
            Return _vanno
        End Get
        Set(ByVal value As String)
            _vanno = value
        End Set
    End Property

    Private Sub frmEntryWarehouse_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clicking Yes runs the normal save. IsModified is cleared only when the save succeeds, so
        ' a failed validation or a failed write leaves it True and the close is cancelled.
        If Use_Exit_Message_Approved And IsModified Then
            Dim rtn As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Select Case rtn
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                Case Windows.Forms.DialogResult.Yes
                    btnSave.PerformClick()
                    If IsModified Then
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub

    Private Sub frmEntryWarehouse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter is swallowed and turned into a Tab so it moves to the next field. F10 saves and
        ' Escape closes, both through the buttons' own handlers.
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                e.SuppressKeyPress = True
                SendKeys.Send("{TAB}")
            Case Keys.F10
                e.Handled = True
                btnSave.PerformClick()
            Case Keys.Escape
                e.Handled = True
                btnClose.PerformClick()
        End Select
    End Sub

    Private Sub frmEntryWarehouse_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character 13 is Enter and 27 is Escape. Any other character, including Backspace, counts
        ' as an edit.
        If Asc(e.KeyChar) = 13 Then
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = 27 Then
            btnClose.PerformClick()
        Else
            IsModified = True
        End If
    End Sub

    Private Sub frmEntryWarehouse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        ' Clears the form's data controls, passing the "lb*" pattern so the label controls are
        ' treated differently from the input fields.
        ClearDataInForm(Me, "lb*")
        Set_Language(Me)
        _CompanyID = VanObj.Get_CompanyID
        lblCompany.Text = VanObj.Get_CompanyName(_CompanyID)

        ' When editing, the warehouse number is the record's key, so its box is locked and the
        ' stored record is shown. A new entry starts with the number box focused and an empty
        ' branch list.
        If _newrow = False Then
            txtVanNo.Enabled = False
            Show_WarehouseData()
        Else
            txtVanNo.Focus()
            txtVanNo.SelectAll()
            Show_Branch(_CompanyID)
        End If
        ' Binding the branch list and setting its SelectedValue both raise SelectedValueChanged,
        ' which sets IsModified. Resetting it here stops a freshly opened form from asking to
        ' save.
        IsModified = False
        Cursor.Current = Cursors.Default
    End Sub

#Region "Function"
    Private Sub Show_Branch(ByVal iCompanyID As String, Optional ByVal ExceptBranch_ As String = "")
        Try
            dsBranch = New DataSet
            ' Fills dsBranch with a "Branch" table for the given company. Index 0 is selected by
            ' default, and btnSave_Click rejects that entry as no branch chosen.
            BranchObj.Select_Branch_Combobox_Select(dsBranch, iCompanyID)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsBranch.Tables("Branch").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Show_WarehouseData()
        Try
            rVan = New Van.VanType
            rVan = VanObj.Get_Warehouse(_vanno)

            ' The branch list must be bound before the SelectedValue assignment below. Otherwise
            ' the stored BranchCode has no matching item to select.
            Show_Branch(_CompanyID, rVan.BranchCode)

            With rVan
                txtVanNo.Text = .VanNo
                txtVanDesc.Text = .VanDesc
                lblCompany.Text = VanObj.Get_CompanyName(.CompanyID)
                cboBranch.SelectedValue = .BranchCode
                ' The stored flag is 1 for checked and anything else for unchecked, matching how
                ' btnSave_Click writes back 1 or 0.
                If .IsUpdateStock = 1 Then
                    chkSellingWarehouse.Checked = True
                Else
                    chkSellingWarehouse.Checked = False
                End If
                txtLatitude.Text = .Latitude
                txtLongitude.Text = .Longitude

                txtPerson1.Text = .Contact_1.Name
                txtPosition1.Text = .Contact_1.Position
                txtTelephone1.Text = .Contact_1.Telephone
                txtEmail1.Text = .Contact_1.Email

                txtPerson2.Text = .Contact_2.Name
                txtPosition2.Text = .Contact_2.Position
                txtTelephone2.Text = .Contact_2.Telephone
                txtEmail2.Text = .Contact_2.Email

                txtPerson3.Text = .Contact_3.Name
                txtPosition3.Text = .Contact_3.Position
                txtTelephone3.Text = .Contact_3.Telephone
                txtEmail3.Text = .Contact_3.Email

                txtPerson4.Text = .Contact_4.Name
                txtPosition4.Text = .Contact_4.Position
                txtTelephone4.Text = .Contact_4.Telephone
                txtEmail4.Text = .Contact_4.Email
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_WarehouseData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Checks run in this order and stop at the first failure: number, company, branch, then
        ' name. Only the number and name boxes get focus back.
        If txtVanNo.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtVanNo.Focus()
            Exit Sub
        End If
        If _CompanyID = "" OrElse lblCompany.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Company", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If cboBranch.SelectedIndex = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Branch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If txtVanDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtVanDesc.Focus()
            Exit Sub
        End If

        ' The duplicate check runs only for new entries and uses the selected branch together with
        ' the typed number. An existing record keeps its locked number, so it is not checked
        ' again.
        If _newrow = True AndAlso VanObj.Exist_Warehouse(cboBranch.SelectedValue.ToString, txtVanNo.Text) = True Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The warehouse is duplicate."), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim result As Boolean

        Cursor.Current = Cursors.WaitCursor

        Try
            With rVan
                .VanNo = txtVanNo.Text
                .VanDesc = txtVanDesc.Text
                ' Car licence, volume and prefix are blanked on every save. IsWarehouse is always
                ' 1, and WHCode is set to the same text as VanNo.
                .CarLicense = ""
                .CompanyID = _CompanyID
                .Volume = 0.0
                .CompanyID = _CompanyID
                .BranchCode = cboBranch.SelectedValue.ToString
                .PrefixCode = ""
                .IsWarehouse = 1
                If chkSellingWarehouse.Checked Then .IsUpdateStock = 1 Else .IsUpdateStock = 0
                .WHCode = txtVanNo.Text
                .Latitude = txtLatitude.Text
                .Longitude = txtLongitude.Text
                .Contact_1.Name = txtPerson1.Text
                .Contact_1.Position = txtPosition1.Text
                .Contact_1.Telephone = txtTelephone1.Text
                .Contact_1.Email = txtEmail1.Text
                .Contact_2.Name = txtPerson2.Text
                .Contact_2.Position = txtPosition2.Text
                .Contact_2.Telephone = txtTelephone2.Text
                .Contact_2.Email = txtEmail2.Text
                .Contact_3.Name = txtPerson3.Text
                .Contact_3.Position = txtPosition3.Text
                .Contact_3.Telephone = txtTelephone3.Text
                .Contact_3.Email = txtEmail3.Text
                .Contact_4.Name = txtPerson4.Text
                .Contact_4.Position = txtPosition4.Text
                .Contact_4.Telephone = txtTelephone4.Text
                .Contact_4.Email = txtEmail4.Text
            End With

            ' NewRow decides between an insert and an update. Both return True on success.
            If _newrow = True Then
                result = VanObj.Save_Warehouse(rVan)
            Else
                result = VanObj.Update_Warehouse(rVan)
            End If

            If result = True Then
                ' VanNo is refreshed so the caller can read back the number that was saved.
                _vanno = txtVanNo.Text
                gUpdateStatus = UpdateRecord.COMPLETE
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' Cleared before DialogResult, which under Mono closes the modal form (and runs FormClosing) at once.
                IsModified = False
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                ' On a False result the form stays open and IsModified stays True, so closing will
                ' still prompt.
                txtVanNo.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVanNo.Focus()
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Setting DialogResult closes the modal form, so FormClosing still runs and can prompt
        ' about unsaved edits. If the user cancels that prompt, the form stays open while
        ' gUpdateStatus already reads CANCEL.
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cboBranch_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedValueChanged
        ' This fires for user picks and also during binding in Show_Branch and Show_WarehouseData.
        ' Load resets the flag after those.
        IsModified = True
    End Sub

    Private Sub pnlWarehouse_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlWarehouse.Paint

    End Sub
End Class
