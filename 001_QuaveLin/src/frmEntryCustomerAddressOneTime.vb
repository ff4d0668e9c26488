' A Windows Forms dialog edits the one-time customer address for one sales number and document
' number. The caller sets NewRow, SalesNo and DocNo before showing it. Load then binds the
' province and amphur lists from a shared DataSet, reads the stored address and clears the
' modified flag. Picking a province reloads the amphur list, and picking an amphur fills the
' postcode box. Save checks the fields in a fixed order, writes the record and closes with OK,
' while Close or Escape closes with Cancel. IsModified is set by typing and combo changes, and
' decides whether closing asks to save.
Imports QuaveLin.mDeclaration

Public Class frmEntryCustomerAddressOneTime

    Private SalesObj As New Sales
    Private CustObj As New Customer
    Private CustAddObj As New CustomerAddress
    Private ProvObj As New Province
    Private AmphurObj As New Amphur
    ''' <summary>
    ''' Filled by ShowCustomerAddress and reused by UpdateCustomerAddress, so the same record is
    ''' read, overwritten from the controls and written back.
    ''' </summary>
    Private rCustAddress As New CustomerAddress.AddrType
    ''' <summary>
    ''' Shared by UpdateCustomerAddress and btnSave_Click; if the update call throws, it keeps its
    ''' earlier value, which starts as False.
    ''' </summary>
    Private Result As Boolean

    Private ds As New DataSet
    ''' <summary>
    ''' Holds the "Province" and "Amphur" tables bound to the two combos; each table is cleared and
    ''' refilled in place.
    ''' </summary>
    Private dsAddress As New DataSet

    Private IsModified As Boolean
    ''' <summary>
    ''' Guards both combo SelectedIndexChanged handlers. It is False while Show_Amphur rebinds, so
    ''' index changes raised by binding neither reload lists nor mark the form modified. It stays
    ''' False if the amphur load fails.
    ''' </summary>
    Private _LoadedAmphur As Boolean = False

    Dim _NewRow As Boolean
    Dim _SalesNo As String
    Dim _DocNo As String

    ''' <summary>
    ''' These write-only values are read only in Load and Save, so they must be set before the form
    ''' is shown.
    ''' </summary>
    Public WriteOnly Property NewRow() As Boolean
        Set(ByVal value As Boolean)
            _NewRow = value
        End Set
    End Property

    Public WriteOnly Property SalesNo() As String
        Set(ByVal value As String)
            _SalesNo = value
        End Set
    End Property

    Public WriteOnly Property DocNo() As String
        Set(ByVal value As String)
            _DocNo = value
        End Set
    End Property

    Private Sub frmEntryCustomerAddressOneTime_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Prompts only when the global setting allows it and something was edited; answering No
        ' lets the form close without saving.
        If Use_Exit_Message_Approved = True And IsModified = True Then
            Dim Result As DialogResult
            Result = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Select Case Result
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                Case Windows.Forms.DialogResult.Yes
                    ' Save runs its full validation here. If any check fails, IsModified stays
                    ' True and the close is cancelled, so the user can correct the field.
                    btnSave.PerformClick()
                    If IsModified = True Then
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub

    Private Sub frmEntryCustomerAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F10 Then
            btnSave.PerformClick()
        End If
    End Sub

    Private Sub frmEntryCustomerAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter (13) moves to the next control, Escape (27) acts as Close, and any other character
        ' marks the form modified.
        If Asc(e.KeyChar) = 13 Then
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = 27 Then
            btnClose.PerformClick()
        Else
            IsModified = True
        End If
    End Sub

    Private Sub frmEntryCustomerAddress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Call LanguageRM.Set_Language(Me)

        lblSalesNo.Text = _SalesNo
        lbSalesName.Text = SalesObj.GetSalesName(_SalesNo)

        lbDocNo.Text = _DocNo

        ' Load errors are swallowed here; each Show_ method also reports its own errors.
        Try
            Call Show_Province()
            Call Show_Amphur("")
        Catch ex As Exception

        End Try


        ' Runs after both lists are bound so the stored province and amphur codes can match list
        ' entries.
        Call ShowCustomerAddress()

        Cursor.Current = Windows.Forms.Cursors.Default
        ' Reset last because assigning the combo values in ShowCustomerAddress fires handlers that
        ' set IsModified.
        IsModified = False
    End Sub

    ''' <summary>
    ''' Binds cboAmphur straight to the "Amphur" table from a province-filtered, name-sorted query
    ''' rather than to the shared dsAddress.
    ''' </summary>
    Private Sub FilterAmphur(ByVal iProvCode As String)
        Dim dsAmphur As New DataSet
        dsAmphur = AmphurObj.GetAmphurByProvince_SortByName(iProvCode)
        cboAmphur.DataSource = dsAmphur.Tables("Amphur")
        cboAmphur.DisplayMember = "AmphurDesc"
        cboAmphur.ValueMember = "AmphurCode"
    End Sub

    Private Sub Show_Province()
        Try
            ' On the first call the table may not exist yet, so Tables returns Nothing and Clear
            ' throws; that exception is ignored on purpose.
            dsAddress.Tables("Province").Clear()
        Catch ex As Exception
        End Try

        Try
            ProvObj.Select_Province_Combobox_Select(dsAddress)
            With cboProvince
                .DisplayMember = "ProvDesc"
                .ValueMember = "ProvCode"
                .DataSource = dsAddress.Tables("Province").DefaultView
                ' Starts on the first row, which the save checks treat as "no province chosen".
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_Amphur(ByVal iProvCode As String)
        Try
            dsAddress.Tables("Amphur").Clear()
        Catch ex As Exception
        End Try

        _LoadedAmphur = False
        Try
            ' The province code filters the list; Load passes an empty code before any province is
            ' known.
            AmphurObj.Select_Amphur_Combobox_Select(dsAddress, iProvCode)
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

    Private Sub ShowCustomerAddress()
        Try
            rCustAddress = CustAddObj.GetCustomerAddress_OneTime(_SalesNo, _DocNo)
            With rCustAddress
                txtCustName.Text = .CustName
                txtAddress1.Text = .Addr1
                txtAddress2.Text = .Addr2
                txtTumbol.Text = .Tumbol
                ' Setting the province fires its change handler, which reloads the amphur list for
                ' that province, so the amphur code on the next line is matched against the new
                ' list.
                cboProvince.SelectedValue = .ProvCode
                cboAmphur.SelectedValue = .AmphurCode
                ' Assigned after the amphur, so the stored postcode replaces the value the amphur
                ' handler just copied into the box.
                txtPostcode.Text = .Postcode
                txtPhone.Text = .Phone
                txtTaxID.Text = .TaxID
                txtTaxBranchID.Text = .TaxBranchID
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowCustomerAddress", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function UpdateCustomerAddress() As Boolean
        Try
            With rCustAddress
                ' The caller's NewRow flag travels in IsRecord to UpdateCustomerAddress_OneTime.
                .IsRecord = _NewRow
                .SalesNo = _SalesNo
                .DocNo = _DocNo
                ' Name and both tax fields are stored as typed; the other text fields are trimmed.
                .CustName = txtCustName.Text
                .Addr1 = txtAddress1.Text.Trim
                .Addr2 = txtAddress2.Text.Trim
                .Tumbol = txtTumbol.Text.Trim
                .AmphurCode = cboAmphur.SelectedValue
                .ProvCode = cboProvince.SelectedValue
                .Postcode = txtPostcode.Text.Trim
                .Phone = txtPhone.Text.Trim
                .TaxID = txtTaxID.Text
                .TaxBranchID = txtTaxBranchID.Text

                Result = CustAddObj.UpdateCustomerAddress_OneTime(rCustAddress)
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "UpdateCustomerAddress", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Returns the shared Result, so after an exception the caller sees whatever the last
        ' successful call left.
        Return Result
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click


        Dim r As String
        ' Checks run in this order and stop at the first failure, which shows a message and
        ' focuses the offending control.
        If lblSalesNo.Text = "" Then
            r = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(r), "Customer", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If txtAddress1.Text.Trim = "" Then
            r = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(r), "Address", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            txtAddress1.Focus()
            Exit Sub
        End If

        If txtTumbol.Text.Trim = "" Then
            r = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(r), "Tumbol", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            txtTumbol.Focus()
            Exit Sub
        End If

        If txtPostcode.Text.Trim = "" Then
            r = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(r), "Postcode", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            txtPostcode.Focus()
            Exit Sub
        End If
        ' Tax ID is optional; when given, its trimmed length must be exactly 13. For example,
        ' "12345" is rejected, blank passes. Only the length is checked.
        If (txtTaxID.Text.Trim.Length > 0) AndAlso (txtTaxID.Text.Trim.Length <> 13) Then
            r = "Tax ID must be 13 digit."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(r), "Tax ID", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtTaxID.Focus()
            Exit Sub
        End If

        ' Uses the untrimmed length, so a name of only spaces passes.
        If txtCustName.Text.Length = 0 Then
            r = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(r), "Customer name", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            txtCustName.Focus()
            Exit Sub
        End If

        ' Index 0 is the leading list entry and counts as no selection, as does a missing value.
        If cboProvince.SelectedValue Is Nothing Or cboProvince.SelectedIndex = 0 Then
            r = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(r), "Province", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            cboProvince.Focus()
            Exit Sub
        End If

        If cboAmphur.SelectedValue Is Nothing Or cboAmphur.SelectedIndex = 0 Then
            r = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(r), "Amphur", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            cboAmphur.Focus()
            Exit Sub
        End If

        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Try

            ' The returned flag is not checked here; IsModified is cleared and the dialog closes
            ' with OK on any return.
            Result = UpdateCustomerAddress()

            IsModified = False
            ' Setting DialogResult on a modal form closes it and hands OK to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Tells the caller through the global status that nothing was saved.
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cboProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProvince.SelectedIndexChanged
        If _LoadedAmphur = True Then
            Try
                If cboProvince.Text <> "" Then
                    ' Reloading clears _LoadedAmphur until it finishes, so the amphur handler
                    ' ignores the rebinding.
                    Call Show_Amphur(cboProvince.SelectedValue.ToString)
                End If
                IsModified = True
            Catch ex As Exception
                MessageBox.Show(ex.Message, "cmbProv", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub cboAmphur_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAmphur.SelectedIndexChanged
        If _LoadedAmphur = True Then
            Try

                ' " #0Select" is the value of the placeholder row; choosing it empties the
                ' postcode. Any other row copies its AmphurCode value into the postcode box.
                If cboAmphur.SelectedValue.ToString = " #0Select" Then
                    txtPostcode.Text = ""
                Else
                    txtPostcode.Text = cboAmphur.SelectedValue.ToString
                End If

                IsModified = True
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub lblSalesNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSalesNo.Click

    End Sub

    Private Sub txtCustName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCustName.KeyPress
        ' Blocks character codes 0 and 124 ("|") from being typed into the name; the address and
        ' tumbol boxes below apply the same rule.
        Select Case Asc(e.KeyChar)
            Case 0, 124
                e.Handled = True
        End Select
    End Sub

    Private Sub txtCustName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustName.TextChanged

    End Sub

    Private Sub txtAddress1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAddress1.KeyPress
        Select Case Asc(e.KeyChar)
            Case 0, 124
                e.Handled = True
        End Select
    End Sub

    Private Sub txtAddress1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress1.TextChanged

    End Sub

    Private Sub txtAddress2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAddress2.KeyPress
        Select Case Asc(e.KeyChar)
            Case 0, 124
                e.Handled = True
        End Select
    End Sub

    Private Sub txtTumbol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTumbol.KeyPress
        Select Case Asc(e.KeyChar)
            Case 0, 124
                e.Handled = True
        End Select
    End Sub
End Class
