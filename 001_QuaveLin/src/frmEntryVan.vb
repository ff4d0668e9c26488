''' <summary>
''' Form for creating or editing one van record. The caller sets NewRow and VanNo before showing it.
''' Load fills the company label and the branch list, then either loads the existing van or leaves
''' the number box open for a new entry. Picking a branch reloads the warehouse list for that
''' branch. Save validates the fields, checks for duplicates, writes through the Van object and sets
''' DialogResult and gUpdateStatus. The key, combo, save and closing handlers share IsModified, so
''' closing asks about saving only after a change. Loaded stops branch changes made while the list
''' is first bound from loading warehouses.
''' </summary>
Public Class frmEntryVan

    ''' <summary>
    ''' True means Save inserts a new van; False means Save updates an existing one and the van
    ''' number box is locked.
    ''' </summary>
    Private _newrow As Boolean

    Private _vanno As String
    Private BranchObj As New Branch
    Private dsBranch As DataSet
    Private dsWarehouse As DataSet
    Private VanObj As New Van
    ''' <summary>
    ''' Filled by Show_VanData when editing, then overwritten field by field in btnSave_Click and
    ''' passed to Save_Van or Update_Van.
    ''' </summary>
    Private rVan As Van.VanType

    Private _CompanyID As String
    ''' <summary>
    ''' Stays False until Show_Branch has bound the branch list, so cboBranch_SelectedIndexChanged
    ''' ignores that first binding.
    ''' </summary>
    Private Loaded As Boolean
    ''' <summary>
    ''' Set by keystrokes and combo changes and cleared after Load and after a successful save.
    ''' FormClosing reads it to decide whether to prompt.
    ''' </summary>
    Private IsModified As Boolean


    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property

    Public Property VanNo() As String
        Get
            Return _vanno
        End Get
        Set(ByVal Value As String)
            _vanno = Value
        End Set
    End Property

    ''' <summary>
    ''' Cancel keeps the form open and No closes it without saving. Yes runs the save first.
    ''' </summary>
    Private Sub frmEntryVan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Use_Exit_Message_Approved And IsModified Then
            Dim objRes As DialogResult

            objRes = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If objRes = DialogResult.Cancel Then
                e.Cancel = True
            Else
                If objRes = DialogResult.Yes Then
                    btnSave.PerformClick()
                    ' A failed validation or save leaves IsModified True, so the close is
                    ' cancelled and the user can correct the entry.
                    If IsModified Then
                        e.Cancel = True
                    End If
                End If
            End If

        End If

    End Sub

    Private Sub frmEntryVan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        ClearDataInForm(Me, "lb*")
        Call Set_Language(Me)

        ' The company comes from the Van object, not from the user. An empty ID or name later
        ' blocks saving.
        _CompanyID = VanObj.Get_CompanyID
        lblCompany.Text = VanObj.Get_CompanyName(_CompanyID)

        Call Show_Branch(_CompanyID)

        ' Set after Show_Branch so its SelectedIndex = 0 does not load warehouses. It is set
        ' before Show_VanData so that selecting the van's branch loads that branch's warehouses
        ' before WHCode is selected.
        Loaded = True

        If _newrow = False Then
            txtVanNo.Enabled = False
            Call Show_VanData()
        Else
            txtVanNo.Focus()
            txtVanNo.SelectAll()
        End If

        ' Reset here because setting the combo values during loading has already marked the form
        ' as modified.
        IsModified = False

        Cursor.Current = Cursors.Default
    End Sub


    Private Sub frmEntryVan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter moves to the next control as Tab would, and Escape acts as Close. Every other key
        ' counts as an edit.
        If Asc(e.KeyChar) = Keys.Enter Then
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnClose.PerformClick()
        Else
            IsModified = True
        End If
    End Sub

    'Connect DB
    Private Sub Show_Branch(ByVal iCompanyID As String)
        Try
            dsBranch = New DataSet
            BranchObj.Select_Branch_Combobox_Select(dsBranch, iCompanyID)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsBranch.Tables("Branch").DefaultView
                ' Save treats index 0 as no branch chosen, so a new van starts with no valid
                ' branch.
                .SelectedIndex = 0
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Connect DB
    Private Sub Show_Warehouse(ByVal iBranchCode As String)
        Try
            dsWarehouse = New DataSet
            VanObj.Select_Warehouse_Combobox_Select(dsWarehouse, iBranchCode)


            With cboWarehouse
                .DisplayMember = "VanDesc"
                .ValueMember = "VanNo"
                .DataSource = dsWarehouse.Tables("Van").DefaultView
                .SelectedIndex = 0
            End With
            ' Re-enabled because the warehouse list of a previously chosen branch may have locked
            ' it.
            cboWarehouse.Enabled = True
            ' Row 0 is the entry that Save rejects. For example, two rows means exactly one real
            ' warehouse, so it is picked and locked.
            If dsWarehouse.Tables("Van").Rows.Count = 2 Then
                cboWarehouse.SelectedIndex = 1
                cboWarehouse.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'Connect DB
    Private Sub Show_VanData()
        Try
            rVan = New Van.VanType
            ' Loads the van whose number the caller passed in through VanNo.
            rVan = VanObj.Get_Van(_vanno)
            With rVan
                txtVanNo.Text = .VanNo
                txtVanDesc.Text = .VanDesc
                txtCarLicense.Text = .CarLicense
                txtVolume.Text = .Volume

                lblCompany.Text = VanObj.Get_CompanyName(.CompanyID)

                ' A blank stored code falls back to index 0, which Save rejects, so the user must
                ' choose again.
                If .BranchCode.Trim <> "" Then
                    cboBranch.SelectedValue = .BranchCode
                Else
                    cboBranch.SelectedIndex = 0
                End If
                txtPrefixCode.Text = .PrefixCode

                If .WHCode.Trim <> "" Then
                    cboWarehouse.SelectedValue = .WHCode
                Else
                    cboWarehouse.SelectedIndex = 0
                End If
                ' When this branch is taken, the branch combo is locked, so the existing warehouse
                ' list stays fixed as well.
                If VanObj.Exist_Salesman(rVan.VanNo) Then ' a salesman already has this van, so the branch cannot change.
                    cboBranch.Enabled = False
                End If
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_VanData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Connect DB
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Checks run in order and stop at the first failure, putting focus on the control at
        ' fault.
        If txtVanNo.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "VanNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtVanNo.Focus()
            Exit Sub
        ElseIf txtVanDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Description ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtVanDesc.Focus()
            Exit Sub
        ElseIf _CompanyID = "" OrElse lblCompany.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Company", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            cboBranch.Focus()
            Exit Sub
        ElseIf cboBranch.SelectedIndex = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Branch", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            cboBranch.Focus()
            Exit Sub
        ElseIf cboWarehouse.Text = "" OrElse cboWarehouse.SelectedIndex = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            cboWarehouse.Focus()
            Exit Sub
        End If
        ' The existence check runs only for new vans, because an edited van already exists under
        ' its own number.
        If _newrow = True AndAlso VanObj.Exist_Van(txtVanNo.Text) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Duplicate record.") & LanguageRM.Get_Language("Van or Warehouse can not be duplicate."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Unlike the van check, this supplier check runs for both new and edited vans.
        If VanObj.Exist_Supplier(txtVanNo.Text) = True Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please duplicate with supplier."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            Cursor.Current = Cursors.WaitCursor
            Try
                ' When editing, this keeps the loaded record and replaces only the fields below.
                With rVan
                    .VanNo = txtVanNo.Text
                    .VanDesc = txtVanDesc.Text
                    .CarLicense = txtCarLicense.Text
                    .CompanyID = _CompanyID
                    .Volume = CV.Double(txtVolume.Text)

                    .VanNo = txtVanNo.Text
                    .VanDesc = txtVanDesc.Text
                    .CarLicense = txtCarLicense.Text
                    .Volume = CV.Double(txtVolume.Text)

                    .CompanyID = _CompanyID
                    ' Both combos passed their index checks above, so a value is selected here.
                    .BranchCode = cboBranch.SelectedValue.ToString
                    .PrefixCode = txtPrefixCode.Text
                    .IsWarehouse = 0
                    .IsUpdateStock = 0
                    .WHCode = cboWarehouse.SelectedValue.ToString
                End With

                Dim success As Boolean
                If _newrow Then
                    success = VanObj.Save_Van(rVan)
                Else
                    success = VanObj.Update_Van(rVan)
                End If
                If success Then
                    ' Runs only after the van row is written, and passes the saved number, branch
                    ' and warehouse.
                    VanObj.Update_Sales_WH(rVan.VanNo, rVan.BranchCode, rVan.WHCode)
                    _vanno = txtVanNo.Text
                    gUpdateStatus = UpdateRecord.COMPLETE
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    IsModified = False
                    ' When the form is shown modally, this closes it. FormClosing then finds
                    ' IsModified False and does not prompt.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    ' A False result shows no message here and keeps the form open with its
                    ' changes.
                    txtVanNo.Focus()
                End If
            Catch ex As Exception
                MessageBox.Show("Could not save van!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtVanNo.Focus()
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Signals cancellation to the caller through the shared status, in addition to
        ' DialogResult.
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmEntryVan_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F10 runs the same validation and save as the Save button.
        If e.KeyCode = Keys.F10 Then
            btnSave_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        If Loaded Then
            Try
                ' An empty text means no branch row is bound, so SelectedValue is not read.
                If cboBranch.Text <> "" Then
                    Call Show_Warehouse(cboBranch.SelectedValue.ToString)
                End If
                IsModified = True
            Catch ex As Exception
                MessageBox.Show(ex.Message, "cboBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub cboWarehouse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWarehouse.SelectedIndexChanged
        ' This also fires when Show_Warehouse rebinds or auto-selects, so changing the branch
        ' alone marks the form as modified.
        IsModified = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        VanObj.TestError_select()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        VanObj.TestError_insert()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        VanObj.TestError_delete()
    End Sub

End Class
