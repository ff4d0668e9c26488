' A Windows Forms screen for looking up a customer, showing their stored address and coordinates,
' and listing their transactions in a date range, optionally filtered by shipping branch. A
' customer is loaded through the lookup dialog or the Enter key. LoadCustomerShow then fills the
' labels, binds the branch combo and fills the grid through DisplayTransactionRemind. Changing a
' date or a branch queries the grid again. Clicking a grid row copies that row's coordinates into
' the "new" labels and enables the update button. The update writes them with Update_GPSReplace,
' at customer or branch level, and then triggers the do-not-remind step.
Imports System.Windows.Forms

Public Class frmCustomerGPSUpdate
    ''' <summary>
    ''' Data objects created once per form: GPSCustomerObj handles the transaction query and the
    ''' coordinate update, and CustObj reads customer, branch and address data.
    ''' </summary>
    Private GPSCustomerObj As New GPS_Customer
    Private CustObj As New Customer

    ''' <summary>
    ''' custAddress holds the customer-level address so choosing "-2" in the combo can restore it
    ''' without a new query. isLoadShippingAddress stays False while LoadCustomerShow rebinds the
    ''' combo, so the SelectedValueChanged events raised during binding do nothing.
    ''' </summary>
    Private custAddress As String = "", isLoadShippingAddress As Boolean = False

    ''' <summary>
    ''' Resets the screen by calling ClearDataInForm with the "lb*" pattern and unbinding the grid,
    ''' so no rows from an earlier customer stay visible.
    ''' </summary>
    Sub Create_NewDoc()
        ClearDataInForm(Me, "lb*")
        DataGridView1.DataSource = Nothing
    End Sub


    ''' <summary>
    ''' Formats both picker dates with CV.StringDateEN and passes them, the customer number and an
    ''' optional branch number to GetTransactionForUpdateGPS_byCustomer, then binds the result to
    ''' the grid. Any error is only shown in a message box, so the grid keeps its previous source.
    ''' </summary>
    Private Sub DisplayTransactionRemind()
        Try
            Dim dsData As DataTable
            Dim strFromDate As String = CV.StringDateEN(DateTimePicker1.Value)
            Dim strToDate As String = CV.StringDateEN(DateTimePicker2.Value)

            Dim strShippingNo As String = ""
            ' An unbound combo (a customer with at most one branch) or a "-2" selection leaves
            ' strShippingNo empty, so the query is not filtered by branch.
            If cmbShipping.SelectedValue <> "-2" And Not cmbShipping.SelectedValue = Nothing Then
                strShippingNo = cmbShipping.SelectedValue
            End If

            dsData = GPSCustomerObj.GetTransactionForUpdateGPS_byCustomer(txtCustNo.Text, strFromDate, strToDate, strShippingNo)

            DataGridView1.DataSource = dsData

        Catch ex As Exception
            MessageBox.Show(ex.Message, "DisplayTransactionRemind")
        End Try
    End Sub
    ''' <summary>
    ''' Either date picker changing queries the grid again straight away, even when no customer
    ''' number has been entered yet.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        DisplayTransactionRemind()
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        DisplayTransactionRemind()
    End Sub

    Private Sub btnLookupRefCustNo_Click(sender As Object, e As EventArgs) Handles btnLookupRefCustNo.Click
        Cursor = Cursors.WaitCursor
        Dim frmLookup As New frmLookupCustomer
        Lp_SalesCode = "''"
        ' OK loads the chosen customer; cancelling puts focus back in the number box with its text
        ' selected for retyping. The dialog is disposed afterwards because a form shown with
        ' ShowDialog is not disposed when it closes.
        If frmLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtCustNo.Text = frmLookup.CustNo
            LoadCustomerShow()
        Else
            txtCustNo.Focus()
            txtCustNo.SelectAll()
        End If
        frmLookup.Dispose()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reloads everything for the number in txtCustNo. isLoadShippingAddress is cleared first and
    ''' set again only at the end, so an exception part-way leaves combo changes ignored until the
    ''' next successful load.
    ''' </summary>
    Private Sub LoadCustomerShow()

        Try
            isLoadShippingAddress = False

            Dim dsCustomer As DataSet = CustObj.GetCustomerByCustNo(txtCustNo.Text)
            Dim dsShipping As DataTable
            If dsCustomer.Tables.Count > 0 AndAlso dsCustomer.Tables(0).Rows.Count > 0 Then
                ' A first table with at least one row is required; otherwise the Else branch
                ' clears the shown customer.
                With dsCustomer.Tables(0).Rows(0)
                    lblCustName.Text = CV.String(.Item("CustName"))
                    lblLatitude.Text = CV.String(.Item("Latitude"))
                    ' Tag keeps the customer-level coordinates, because Text is overwritten when a
                    ' branch is chosen and the combo handler reads Tag to revert.
                    lblLatitude.Tag = CV.String(.Item("Latitude"))
                    lblLongtitude.Text = CV.String(.Item("Longtitude"))
                    lblLongtitude.Tag = CV.String(.Item("Longtitude"))

                    lblAddress.Text = CV.String(CustObj.GetCustomerAddress_by_Customer(txtCustNo.Text))
                    custAddress = lblAddress.Text

                    dsShipping = CustObj.GetCustomerBranch_All(txtCustNo.Text)
                    ' The combo is bound only when there is more than one branch row. Example: one
                    ' row goes to the Else branch, so the combo is disabled, shows "==NONE==" and
                    ' has SelectedValue Nothing, and later queries and updates take the
                    ' customer-level path.
                    If dsShipping.Rows.Count > 1 Then
                        With cmbShipping
                            .ValueMember = "BranchNo"
                            .DisplayMember = "BranchName"
                            .DataSource = dsShipping
                        End With
                        cmbShipping.SelectedValue = "-2"
                        cmbShipping.Enabled = True
                    Else
                        cmbShipping.DataSource = Nothing
                        cmbShipping.Text = "==NONE=="
                        cmbShipping.Enabled = False
                    End If

                    ' Runs while isLoadShippingAddress is still False, so the grid is filled once
                    ' here and not again by the binding events above.
                    DisplayTransactionRemind()

                End With
            Else
                ' No matching customer clears the labels, the cached address, the grid and the
                ' combo, which leaves btnUpdateGPS's first validation check failing.
                lblCustName.Text = ""
                lblLatitude.Text = ""
                lblLongtitude.Text = ""

                lblAddress.Text = ""
                custAddress = ""
                DataGridView1.DataSource = Nothing
                cmbShipping.DataSource = Nothing
                cmbShipping.Enabled = False
            End If

            isLoadShippingAddress = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Load Customer")
        End Try
    End Sub

    Private Sub cmbShipping_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbShipping.SelectedValueChanged
        Dim x As String, Y As String
        ' Ignored during LoadCustomerShow's binding; after that, each new selection swaps in
        ' either the customer-level or the branch address and coordinates and then queries the
        ' grid again.
        If isLoadShippingAddress = True Then
            Try

                If cmbShipping.SelectedValue = "-2" Then
                    lblAddress.Text = custAddress
                    lblLatitude.Text = CStr(lblLatitude.Tag)
                    lblLongtitude.Text = CStr(lblLongtitude.Tag)
                Else
                    lblAddress.Text = CustObj.GetCustomerAddress_by_Customer_Shipping(txtCustNo.Text, cmbShipping.SelectedValue)

                    ' The branch coordinates are returned through x and Y, which go straight into
                    ' the current-coordinate labels.
                    CustObj.GetCoordinate(txtCustNo.Text, cmbShipping.SelectedValue, x, Y)
                    lblLatitude.Text = x
                    lblLongtitude.Text = Y
                End If

                DisplayTransactionRemind()

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Display Shipping Address")

            End Try
        End If
    End Sub

    Private Sub txtCustNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCustNo.KeyPress
        ' Enter arrives as character code 13, which is equal to Keys.Enter, so pressing Enter in
        ' the number box loads the customer.
        If Asc(e.KeyChar) = Keys.Enter Then
            LoadCustomerShow()
        End If
    End Sub


    Private Sub cmbShipping_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbShipping.SelectedIndexChanged

    End Sub

    Private Sub frmCustomerGPSUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call Set_Language(Me)

        ' With AutoGenerateColumns off, only the designer columns are shown; colLatitude,
        ' colLongtitude and colRemindNot are read by name elsewhere. The update button stays
        ' disabled until a row is clicked.
        DataGridView1.AutoGenerateColumns = False
        btnUpdateGPS.Enabled = False
    End Sub

    Private Sub chkRemindNot_CheckedChanged(sender As Object, e As EventArgs) Handles chkRemindNot.CheckedChanged

        Try
            If chkRemindNot.Checked = True Then

                ' Sets colRemindNot on every grid row to match the check box; with an empty grid
                ' the loop does not run.
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    DataGridView1.Rows(i).Cells("colRemindNot").Value = 1
                Next

            Else

                For i As Integer = 0 To DataGridView1.RowCount - 1
                    DataGridView1.Rows(i).Cells("colRemindNot").Value = 0
                Next

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "chkRemindNot")
        End Try

    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick

        ' RowIndex -1 means a header click and is ignored. CurrentRow has already moved to the
        ' clicked row, so its coordinates become the values to apply.
        If e.RowIndex <> -1 Then

            Try
                lblNewLatitude.Text = CV.String(Me.DataGridView1.CurrentRow.Cells("colLatitude").Value)
                lblNewLongtitude.Text = CV.String(Me.DataGridView1.CurrentRow.Cells("colLongtitude").Value)

                btnUpdateGPS.Enabled = True

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Get Lat,Long")
                lblNewLatitude.Text = ""
                lblNewLongtitude.Text = ""
                btnUpdateGPS.Enabled = False
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Checks in order that a customer is loaded, that new coordinates have been picked and that
    ''' the user confirms, then writes them. On success the current-coordinate labels show the new
    ''' values and the button is disabled, so another grid row must be clicked before the next
    ''' update.
    ''' </summary>
    Private Sub btnUpdateGPS_Click(sender As Object, e As EventArgs) Handles btnUpdateGPS.Click

        Cursor.Current = Cursors.WaitCursor

        If txtCustNo.Text = "" Or lblCustName.Text = "" Then
            Dim strMessage As String = "Invalid data."
            MessageAlert.Show_NoHeader(Get_Language(strMessage), "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtCustNo.Focus()
            Exit Sub
        End If

        If lblNewLatitude.Text = "" Or lblNewLongtitude.Text = "" Then
            Dim strMessage As String = "Please verify the data before updating the GPS location."
            MessageAlert.Show_NoHeader(Get_Language(strMessage), "Invalid", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Cursor.Current = Cursors.Default
            Exit Sub

        End If

        'cho cập nhật GPS
        Dim strMsg As String = Get_Language("Do you want to update the GPS location ?") & vbNewLine & Get_Language("New Latitude: ") & lblNewLatitude.Text & vbNewLine & Get_Language("New Longitude: ") & lblNewLongtitude.Text

        If MessageAlert.Show_NoHeader(strMsg, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim strShippingValue As String = ""

        ' Uses the same rule as DisplayTransactionRemind: no branch or "-2" calls the
        ' three-argument Update_GPSReplace for the customer record.
        If cmbShipping.SelectedValue = Nothing Or cmbShipping.SelectedValue = "-2" Then
            strShippingValue = ""

            If GPSCustomerObj.Update_GPSReplace(txtCustNo.Text, lblNewLatitude.Text, lblNewLongtitude.Text) = True Then
                Dim strMsg1 As String = "The GPS location has been successfully updated."

                MessageAlert.Show_NoHeader(Get_Language(strMsg1), "Completed", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                lblLatitude.Text = lblNewLatitude.Text
                lblLongtitude.Text = lblNewLongtitude.Text
                btnUpdateGPS.Enabled = False
            Else
                Dim strMsg1 As String = "Cannot update the GPS location."

                MessageAlert.Show_NoHeader(Get_Language(strMsg1), "Can not update", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

        Else

            ' A real branch selection passes the branch number as a fourth argument, so the
            ' coordinates are written for that branch.
            strShippingValue = cmbShipping.SelectedValue
            If GPSCustomerObj.Update_GPSReplace(txtCustNo.Text, lblNewLatitude.Text, lblNewLongtitude.Text, strShippingValue) = True Then
                Dim strMsg1 As String = "The GPS location has been successfully updated."

                MessageAlert.Show_NoHeader(Get_Language(strMsg1), "Completed", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                lblLatitude.Text = lblNewLatitude.Text
                lblLongtitude.Text = lblNewLongtitude.Text
                btnUpdateGPS.Enabled = False
            Else
                Dim strMsg1 As String = "Cannot update the GPS location."

                MessageAlert.Show_NoHeader(Get_Language(strMsg1), "Can not update", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

        End If

        ' Reached only after a successful update, so the do-not-remind step, with its own
        ' validation and confirmation, follows each stored change.
        btnUpdateDoNotRemind.PerformClick()
    End Sub

    ''' <summary>
    ''' Checks that a customer is loaded, asks for confirmation, works out the branch from the combo
    ''' using the same "-2"/Nothing rule, goes through the grid rows, and finally queries the grid
    ''' again.
    ''' </summary>
    Private Sub btnUpdateDoNotRemind_Click(sender As Object, e As EventArgs) Handles btnUpdateDoNotRemind.Click

        If txtCustNo.Text = "" Or lblCustName.Text = "" Then
            Dim strMsg As String = "Invalid data."
            MessageAlert.Show_NoHeader(Get_Language(strMsg), "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtCustNo.Focus()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Try

            Dim strMsg As String = "The data will not be shown again."
            If MessageAlert.Show_NoHeader(Get_Language(strMsg), "Update Do not Remind", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If


            Dim strTransactionNo As String = "", strShippingValue As String = ""

            If cmbShipping.SelectedValue = Nothing Or cmbShipping.SelectedValue = "-2" Then
                strTransactionNo = ""
                strShippingValue = ""

            Else
                strShippingValue = cmbShipping.SelectedValue
            End If

            For i As Integer = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Rows(i).Cells("colRemindNot").Value = True Then
                End If
            Next

            'refresh lai sau khi update
            DisplayTransactionRemind()

            Cursor.Current = Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub XpCaption1_Load(sender As Object, e As EventArgs) Handles XpCaption1.Load

    End Sub
End Class
