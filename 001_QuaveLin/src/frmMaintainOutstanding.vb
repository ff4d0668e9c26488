' Maintains outstanding invoice records for a trip group. A grid lists the invoices for the chosen
' group, date range and completion filter, and an entry panel adds, edits or deletes one record at
' a time. Any filter change reruns loadOutstanding, which rebuilds the data rows between the
' grid's first and last rows. Edit copies a grid row into the panel and remembers its index, Save
' writes through Outstanding and then updates that row or inserts a new one, and Delete removes
' both the stored record and the grid row. The permission record read at load decides which
' buttons can be used.
Option Explicit On
Imports SteepValley.Windows.Forms
Public Class frmMaintainOutstanding
    ''' <summary>
    ''' Permission group used by the lookup in Load; it has to be set through GroupID before the
    ''' form loads to take part in that lookup.
    ''' </summary>
    Dim _GroupID As String
    ''' <summary>
    ''' Load overwrites this with the task ID taken from the form title, so the title's ID, not the
    ''' one set through TaskID, drives the permission lookup.
    ''' </summary>
    Dim _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
    ''' <summary>
    ''' Save adds a new record while this is True. Edit sets it False; a completed Delete sets it True.
    ''' </summary>
    Private NewRecord As Boolean = True
    ''' <summary>
    ''' Grid row that Edit copied into the panel; the edit path of Save writes the updated values
    ''' back to this row.
    ''' </summary>
    Private EditRowIndex As Integer
    Private Outstd As New Outstanding
    Private CustObj As New Customer
    Private OnetimeObj As New CustOneTime
    Private SalesObj As New Sales
    Private TripGroupObj As New TripGroup
    ''' <summary>
    ''' Result of the last query made by loadOutstanding; only its first table is read.
    ''' </summary>
    Dim ds As New DataSet
    ' Determine if data in the form has been modified.
    Dim IsModified As Boolean

#Region "Property"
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
#End Region

#Region "Function"
    ''' <summary>
    ''' Resets the entry panel and re-enables the balance boxes that Edit locks; the invoice date
    ''' and the completion box are left as they are. Pay starts at 0 rather than empty.
    ''' </summary>
    Private Sub ClearOutstandingInfo()
        Me.txtCustNo.Text = ""
        Me.lbCustName.Text = ""
        Me.txtInvNo.Text = ""
        Me.txtBalance.Text = ""
        Me.txtPaytotal.Text = ""
        Me.txtPay.Text = "0"
        Me.txtBalance.Enabled = True
        Me.txtPaytotal.Enabled = True
    End Sub
    ''' <summary>
    ''' Keeps the grid's first and last rows and removes every row between them, which is where data
    ''' rows live. Example: 5 rows (0 to 4) gives RemoveRange(1, 3), leaving 2 rows.
    ''' </summary>
    Private Sub ClearGrid()
        With Me.OutstdGrid
            .Rows.RemoveRange(1, .Rows.Count - 2)
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from the group code, the date range and the status radio; the customer
    ''' number box plays no part in the filter.
    ''' </summary>
    Private Sub loadOutstanding()
        Dim rDR As DataRow
        Dim rowindex As Integer
        Dim startDate As String
        Dim toDate As String
        Dim objOT As String
        ' Both ends of the range are put into the same format that InvDate is stored and compared
        ' in.
        startDate = ConvertDateToLANREROFormat(Me.DTPFromDate.Value)
        toDate = ConvertDateToLANREROFormat(Me.DTPToDate.Value)
        ' All ignores completion; Complete and Not complete pass status 1 and 0.
        If Me.RadioAll.Checked = True Then
            ds = Outstd.GetOutstandingByTripGroupByDate(Me.txtGroupCode.Text, startDate, toDate)
        ElseIf Me.RadioComplete.Checked = True Then
            ds = Outstd.GetOutstandingByTripGroupByDateByStatus(Me.txtGroupCode.Text, startDate, toDate, 1)
        ElseIf Me.RadioNotComplete.Checked = True Then
            ds = Outstd.GetOutstandingByTripGroupByDateByStatus(Me.txtGroupCode.Text, startDate, toDate, 0)
        End If

        ClearGrid()
        With Me.OutstdGrid
            For Each rDR In ds.Tables(0).Rows
                ' Inserting at Count - 1 puts each record just above the last grid row, so rows
                ' keep query order; with 2 rows the first record lands at index 1.
                rowindex = .Rows.Count - 1
                .Rows.Insert(rowindex)

                .Item(rowindex, "CustNo") = rDR("CustNo")

                ' For one-time customers the name comes from a lookup by group code and invoice
                ' number, falling back to the row's own CustName when that lookup returns an empty
                ' string.
                If CBool(rDR("OneTime")) = True Then
                    objOT = OnetimeObj.GetCustOneTimeName(Me.txtGroupCode.Text, CStr(rDR("InvNumber")))
                    If objOT <> "" Then
                        .Item(rowindex, "CustName") = objOT
                    Else
                        .Item(rowindex, "CustName") = rDR("CustName")
                    End If
                Else
                    .Item(rowindex, "CustName") = rDR("CustName")
                End If

                .Item(rowindex, "InvNumber") = rDR("InvNumber")
                ' InvDate keeps the stored form so Edit can convert it back; InvDate2 holds the
                ' short-date text shown to the user.
                .Item(rowindex, "InvDate") = rDR("InvDate")
                .Item(rowindex, "InvDate2") = FormatDateTime(RevertDateFromLANREROFormat(CStr(rDR("InvDate"))), DateFormat.ShortDate)
                .Item(rowindex, "Balance") = rDR("Balance")
                .Item(rowindex, "PayTotal") = rDR("PayTotal")
                .Item(rowindex, "Completely") = rDR("Completely")
            Next
        End With
    End Sub
#End Region

#Region "Form Event"
    Private Sub frmMaintainOutstanding_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'If there is data entry but not saved and user close form,
        'notify to save data before close
        If Use_Exit_Message_Approved = True And IsModified = True Then
            ' The prompt appears only when exit prompts are enabled and unsaved input exists.
            ' Cancel keeps the form open; No lets it close without saving.
            Dim mResult As DialogResult
            mResult = Show_NoHeader(Get_Language_ExactData("Do you want to save the changes?"), Me.Text, _
                                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            If mResult <> DialogResult.Cancel Then
                If mResult = DialogResult.Yes Then
                    ' Yes runs Save through the button; if IsModified is still set afterwards,
                    ' because validation stopped Save or the add or edit returned 0, closing is
                    ' cancelled.
                    Me.btnSave.PerformClick()
                    If IsModified = True Then
                        e.Cancel = True
                    End If
                End If
            Else
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub frmMaintainOutstanding_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' KeyPreview is on, so this runs before the controls' own KeyPress handlers. Enter becomes
        ' Tab, except in boxes whose own handler moves focus, and every other key except Esc marks
        ' the form as modified.
        If Asc(e.KeyChar) = 13 Then
            ' Leaving Handled False lets the focused control still receive Enter, so the listed
            ' boxes run their own Enter handlers instead of getting a Tab.
            e.Handled = False
            If Not (Me.ActiveControl Is Me.txtCustNo OrElse Me.ActiveControl Is Me.txtInvNo OrElse _
                    Me.ActiveControl Is Me.C1InvDate OrElse Me.ActiveControl Is Me.txtBalance OrElse _
                    Me.ActiveControl Is Me.txtPaytotal OrElse Me.ActiveControl Is Me.chkComplete) Then
                SendKeys.Send("{TAB}")
            End If
        ElseIf Asc(e.KeyChar) <> 27 Then
            IsModified = True
        End If
    End Sub
    Private Sub frmMaintainOutstanding_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearDataInForm(Me, "lb*")
        Set_Language(Me)

        Me.ClearOutstandingInfo()
        Me.ClearGrid()

        ' Assign Task ID and screen name
        Dim TaskList() As String = Me.Text.Split(CChar("."))
        With CurrentTask
            .MainMenu = (TaskList(0)).Substring(0, 1)
            .TaskID = TaskList(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        ' Records the form opening against the task just set up.
        Call Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        ' Uses _TaskID from the title and _GroupID from the GroupID property.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            If .Created = RecordPermission.Allow Then
                Me.btnNew.Enabled = True
                Me.btnSave.Enabled = True
            Else
                Me.btnNew.Enabled = False
                Me.btnSave.Enabled = False
            End If
            ' This block runs after the Created check, so Save stays enabled when either the
            ' create or the modify right is granted.
            If .Modified = RecordPermission.Allow Then
                Me.btnEdit.Enabled = True
                Me.btnSave.Enabled = True
            Else
                Me.btnEdit.Enabled = False
                Me.btnSave.Enabled = (.Created = RecordPermission.Allow)
            End If
            ' Delete depends only on the delete right.
            If .Deleted = RecordPermission.Allow Then
                Me.btnDelete.Enabled = True
            Else
                Me.btnDelete.Enabled = False
            End If
        End With

        ' Starts unmodified, so closing without any input shows no save prompt.
        Me.IsModified = False ' Initialize as false

    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Switches Save to adding. The date is cleared separately because ClearOutstandingInfo
        ' does not touch it.
        NewRecord = True
        Me.ClearOutstandingInfo()

        Me.C1InvDate.Value = Nothing

        Me.txtCustNo.Focus()

        ' Cleared after the resets, because changing the date can raise C1InvDate_TextChanged,
        ' which sets IsModified.
        IsModified = False ' Initialize as false
    End Sub
    Private Sub btnLookupCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupCustomer.Click
        ' The lookup is limited to the current group code. On OK it shows the name, moves to the
        ' invoice number and reloads the list; otherwise focus returns with the text selected. The
        ' dialog is disposed in both cases.
        Dim frm As New frmLookupCustomer
        frm.GroupCode = Me.txtGroupCode.Text
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtCustNo.Text = frm.CustNo
            If Me.txtCustNo.TextLength > 0 Then
                Me.lbCustName.Text = CustObj.GetCustomerName(Me.txtCustNo.Text)
                Me.txtInvNo.Focus()
            End If
            Me.loadOutstanding()
        Else
            Me.txtCustNo.Focus()
            Me.txtCustNo.SelectAll()
        End If
        frm.Dispose()
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        NewRecord = False
        Dim rowindex As Integer
        rowindex = Me.OutstdGrid.Row
        ' With 2 rows only the first and last grid rows remain, so there is no data row. The last
        ' row is not a data row either, so both cases exit without loading the panel.
        If Me.OutstdGrid.Rows.Count = 2 Then
            Exit Sub
        End If

        If rowindex = Me.OutstdGrid.Rows.Count - 1 Then
            Exit Sub
        End If

        EditRowIndex = rowindex
        With Me.OutstdGrid
            Me.txtCustNo.Text = CStr(.Item(rowindex, "CustNo"))
            Me.lbCustName.Text = CStr(.Item(rowindex, "CustName"))
            Me.txtInvNo.Text = CStr(.Item(rowindex, "InvNumber"))
            ' Turns the stored InvDate back into a date for the picker.
            Me.C1InvDate.Value = RevertDateFromLANREROFormat(CStr(.Item(rowindex, "InvDate")))
            Me.txtBalance.Text = Format(.Item(rowindex, "Balance"), "0.00")
            Me.txtPaytotal.Text = Format(.Item(rowindex, "PayTotal"), "0.00")
            Me.chkComplete.Checked = CBool(.Item(rowindex, "Completely"))
            ' Pay is prefilled with the unpaid remainder: Balance 100.00 and PayTotal 60.00 give
            ' Pay 40. Saving that unchanged stores PayTotal 100 and marks the record complete.
            Me.txtPay.Text = CStr(CV.Double(Me.txtBalance.Text) - CV.Double(Me.txtPaytotal.Text))
            ' Balance and paid total are locked while editing so only Pay changes the payment;
            ' ClearOutstandingInfo unlocks them.
            Me.txtBalance.Enabled = False
            Me.txtPaytotal.Enabled = False
        End With
    End Sub
    ''' <summary>
    ''' Checks the panel field by field, derives the completion flag and builds the record. New
    ''' records are checked for a duplicate customer and invoice pair before the add, and edits
    ''' overwrite the row in EditRowIndex. The grid and the credit balance change only after the add
    ''' or edit reports more than 0.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Me.txtCustNo.Text = "" Then
            Show_NoHeader(Get_Language_ExactData("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Me.txtCustNo.Focus()
            Exit Sub
        ElseIf Me.txtInvNo.Text = "" Then
            Show_NoHeader(Get_Language_ExactData("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Me.txtInvNo.Focus()
            Exit Sub
        ElseIf Me.C1InvDate.Text = "" Then
            Show_NoHeader(Get_Language_ExactData("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Me.C1InvDate.Focus()
            Exit Sub
        ElseIf Me.txtBalance.Text = "" Or Me.txtBalance.Text = "0" Then
            Show_NoHeader(Get_Language_ExactData("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Me.txtBalance.Focus()
            Exit Sub
        ElseIf Me.txtPaytotal.Text = "" Then
            Show_NoHeader(Get_Language_ExactData("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Me.txtPaytotal.Focus()
            Exit Sub
        ElseIf CV.Double(Me.txtBalance.Text) > 0 Then
            If CV.Double(Me.txtPaytotal.Text) > CV.Double(Me.txtBalance.Text) Then
                Show_NoHeader(Get_Language_ExactData("The payment amount is over the balance amount."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.txtPaytotal.Focus()
                Me.txtPaytotal.SelectAll()
                Exit Sub
            End If
        End If

        If Me.chkComplete.Checked Then
            If CV.Double(Me.txtBalance.Text) = CV.Double(Me.txtPaytotal.Text) + CV.Double(Me.txtPay.Text) Then
            End If
        Else
            ' An unchecked box is set from the sums: it is checked when Balance equals PayTotal
            ' plus Pay (100 = 60 + 40), otherwise it stays unchecked. A box the user checked stays
            ' checked.
            If CV.Double(Me.txtBalance.Text) = CV.Double(Me.txtPaytotal.Text) + CV.Double(Me.txtPay.Text) Then
                Me.chkComplete.Checked = True
            Else
                Me.chkComplete.Checked = False
            End If
        End If

        Dim rOT As New Outstanding.OutstandingType
        rOT.CustNo = Me.txtCustNo.Text
        rOT.InvNumber = Me.txtInvNo.Text
        rOT.InvDate = ConvertDateToLANREROFormat(CDate(Me.C1InvDate.Value))
        rOT.Balance = CV.Double(Me.txtBalance.Text)
        ' The stored paid total adds this payment to the earlier total: PayTotal 60 plus Pay 40
        ' stores 100.
        rOT.PayTotal = CV.Double(Me.txtPaytotal.Text) + CV.Double(Me.txtPay.Text)
        rOT.Completely = CShort(IIf(Me.chkComplete.Checked, 1, 0))

        ' Pay type and credit balance are read before the write, so the updated credit balance is
        ' the earlier balance plus Pay.
        Dim paymentType As String = CustObj.GetPayType(rOT.CustNo).ToUpper
        Dim creditBal As Double = CustObj.GetBalanceCredit(rOT.CustNo)

        If NewRecord = True Then
            ' A record with the same customer number and invoice number blocks the add.
            If (Me.Outstd.IsExistOutstanding(rOT.CustNo, rOT.InvNumber)) Then
                Show_NoHeader(Get_Language("Duplicate record."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            If Me.Outstd.AddOutstanding(rOT) > 0 Then
                IsModified = False
                Dim rowindex As Integer
                With Me.OutstdGrid
                    rowindex = .Rows.Count - 1
                    .Rows.Insert(rowindex)
                    .Item(rowindex, "CustNo") = rOT.CustNo
                    .Item(rowindex, "CustName") = Me.lbCustName.Text
                    .Item(rowindex, "InvNumber") = rOT.InvNumber
                    .Item(rowindex, "InvDate") = rOT.InvDate
                    .Item(rowindex, "InvDate2") = FormatDateTime(CDate(Me.C1InvDate.Value), DateFormat.ShortDate)
                    .Item(rowindex, "Balance") = rOT.Balance
                    .Item(rowindex, "PayTotal") = rOT.PayTotal
                    .Item(rowindex, "Completely") = rOT.Completely
                    ' Selects the newly added row, which now sits second to last.
                    .Row = .Rows.Count - 2

                    ' For pay types CR or CQ, compared upper-cased, the customer's credit balance
                    ' grows by this Pay; a credit of 500 and a Pay of 40 write 540.
                    If paymentType = "CR" Or paymentType = "CQ" Then
                        creditBal = creditBal + CV.Double(Me.txtPay.Text)
                        CustObj.UpdateCustomer_CreditBalance(rOT.CustNo, creditBal)
                    End If
                End With
                Me.ClearOutstandingInfo()
                Show_NoHeader(Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.txtCustNo.Focus()
            End If
        Else
            If Me.Outstd.EditOutstanding(rOT) > 0 Then
                IsModified = False
                Dim rowindex As Integer
                With Me.OutstdGrid
                    ' Updates the row that Edit loaded.
                    rowindex = EditRowIndex
                    .Item(rowindex, "CustNo") = rOT.CustNo
                    .Item(rowindex, "CustName") = Me.lbCustName.Text
                    .Item(rowindex, "InvNumber") = rOT.InvNumber
                    .Item(rowindex, "InvDate") = rOT.InvDate
                    .Item(rowindex, "InvDate2") = FormatDateTime(CDate(Me.C1InvDate.Value), DateFormat.ShortDate)
                    .Item(rowindex, "Balance") = rOT.Balance
                    .Item(rowindex, "PayTotal") = rOT.PayTotal
                    .Item(rowindex, "Completely") = rOT.Completely

                    ' Same credit update as for an add, run once for each successful edit using
                    ' the Pay shown in the panel.
                    If paymentType = "CR" Or paymentType = "CQ" Then
                        creditBal = creditBal + CV.Double(Me.txtPay.Text)
                        CustObj.UpdateCustomer_CreditBalance(rOT.CustNo, creditBal)
                    End If
                End With
                Me.ClearOutstandingInfo()
                Show_NoHeader(Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.txtCustNo.Focus()
            End If
        End If
        ' Reached even when the add or edit returned 0; IsModified is cleared only on success above.
        ' The next save adds a record unless Edit is clicked again.
        NewRecord = True
    End Sub
    ''' <summary>
    ''' Uses the same row guards as Edit, then asks for confirmation showing the invoice number and
    ''' deletes by customer number and invoice number. The grid row is removed and the panel cleared
    ''' only when the delete reports at least one row.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim rowindex As Integer
        rowindex = Me.OutstdGrid.Row

        If Me.OutstdGrid.Rows.Count = 2 Then Exit Sub
        If rowindex = Me.OutstdGrid.Rows.Count - 1 Then Exit Sub

        With Me.OutstdGrid
            If Show_NoHeader(Get_Language_ExactData("Do you want to delete the data?") + vbCrLf + CSQ(CStr(.Item(rowindex, "InvNumber"))), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                If Outstd.DeleteOutstandingByCustByInv(CStr(.Item(rowindex, "CustNo")), CStr(.Item(rowindex, "InvNumber"))) > 0 Then
                    .Rows.Remove(rowindex)
                    Me.ClearOutstandingInfo()
                    NewRecord = True
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Enter resolves the customer name, moves to the invoice number and reloads the list.
    ''' </summary>
    Private Sub txtCustNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCustNo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.lbCustName.Text = CustObj.GetCustomerName(Me.txtCustNo.Text)
            Me.txtInvNo.Focus()
            Me.loadOutstanding()
        End If
    End Sub
    ''' <summary>
    ''' The Enter handlers from here to chkComplete move focus along invoice number, date, balance,
    ''' paid total, completion box and Save.
    ''' </summary>
    Private Sub txtInvNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInvNo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.C1InvDate.Focus()
        End If
    End Sub
    Private Sub C1InvDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles C1InvDate.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.txtBalance.Focus()
        End If
    End Sub
    Private Sub txtBalance_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBalance.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.txtPaytotal.Focus()
        End If
    End Sub
    Private Sub txtPaytotal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPaytotal.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.chkComplete.Focus()
        End If
    End Sub
    Private Sub chkComplete_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkComplete.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.btnSave.Focus()
        End If
    End Sub
    ''' <summary>
    ''' A double-click acts as Edit only when Edit is enabled, which Load allows only when the
    ''' modify right is granted.
    ''' </summary>
    Private Sub OutstdGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OutstdGrid.DoubleClick
        If Me.btnEdit.Enabled = True Then
            btnEdit_Click(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Each date or status change reloads the grid at once.
    ''' </summary>
    Private Sub DTPFromDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTPFromDate.ValueChanged
        Me.loadOutstanding()
    End Sub
    Private Sub DTPToDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTPToDate.ValueChanged
        Me.loadOutstanding()
    End Sub
    Private Sub RadioAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioAll.Click
        Me.loadOutstanding()
    End Sub
    Private Sub RadioComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioComplete.Click
        Me.loadOutstanding()
    End Sub
    Private Sub RadioNotComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioNotComplete.Click
        Me.loadOutstanding()
    End Sub

    ''' <summary>
    ''' Choosing a group shows its name and moves focus to the customer number; unlike Enter in the
    ''' group box, it does not reload the list.
    ''' </summary>
    Private Sub btnLookupTripGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupTripGroup.Click
        Dim frm As New frmLookupTripGroup
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtGroupCode.Text = frm.GroupCode
            Me.lbGroupName.Text = TripGroupObj.GetGroupName(Me.txtGroupCode.Text)
            Me.txtCustNo.Focus()
        Else
            Me.txtGroupCode.Focus()
        End If
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' F2 is handled in KeyDown because it raises no KeyPress; it opens the same group lookup as
    ''' the button.
    ''' </summary>
    Private Sub txtGroupCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGroupCode.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnLookupTripGroup_Click(Me, EventArgs.Empty)
        End If
    End Sub
    ''' <summary>
    ''' Enter resolves the group name and reloads the list for that group.
    ''' </summary>
    Private Sub txtGroupCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGroupCode.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.lbGroupName.Text = TripGroupObj.GetGroupName(Me.txtGroupCode.Text)
            Me.loadOutstanding()
        End If
    End Sub

    ''' <summary>
    ''' Every text change in the date marks the form modified, including changes set from code.
    ''' </summary>
    Private Sub C1InvDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C1InvDate.TextChanged
        IsModified = True ' Set to True
    End Sub

    Private Sub txtCustNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustNo.TextChanged

    End Sub

    Private Sub RadioAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioAll.CheckedChanged

    End Sub

#End Region
End Class
