''' <summary>
''' Maintains per-branch running-number settings. Each document type has a format text and a current
''' number, and the number is shown in a masked box whose EditMask is that format. Load records the
''' screen opening, reads the company, fills the branch list with the edit panel locked, and only
''' then sets Loaded, so later branch picks call loadData to fill every field from the branch's row
''' or from defaults. NewRecord, set by loadData, makes SaveData write an INSERT or an UPDATE keyed
''' by the branch code. IsModified is set by key presses, cleared only by a successful save, and
''' drives the unsaved-changes prompt on closing.
''' </summary>
Public Class frmMaintainRunning
    ''' <summary>
    ''' Set by the caller before the form loads; Load pairs it with _TaskID to fetch the group's
    ''' permission record.
    ''' </summary>
    Private _GroupID As String
    ''' <summary>
    ''' Any value given through the TaskID property is overwritten in Load by the prefix of the
    ''' form's title.
    ''' </summary>
    Private _TaskID As String
    Dim RunningObj As New RunningNo
    Dim GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Fetched once in Load and read again by SetStateSaveButton, so permission changes made
    ''' elsewhere while the form is open are not seen.
    ''' </summary>
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord
    Private BranchObj As New Branch
    ''' <summary>
    ''' Kept as a field because cboBranch stays bound to the default view of this DataSet's "Branch"
    ''' table.
    ''' </summary>
    Private dsBranch As DataSet
    ''' <summary>
    ''' Used only in Load, to get the current company ID and its display name.
    ''' </summary>
    Dim VanObj As New Van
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
    Private _CompanyID As String
    ''' <summary>
    ''' True when loadData found no row for the selected branch, so SaveData builds an INSERT. A
    ''' successful save sets it False, so the next save for that branch becomes an UPDATE.
    ''' </summary>
    Dim NewRecord As Boolean
    ''' <summary>
    ''' Each of these run fields holds the number text exactly as its masked box displayed it right
    ''' after loadData filled it, whether from the stored row or from the blank default.
    ''' </summary>
    Private ToVanRun As String, RetRun As String, AdjRun As String, TranRun As String, AdjTakeRun As String, CNRun As String
    Private PO_Run As String
    Private TempInv_Run As String
    Private TempCN_Run As String
    Private Transport_Run As String
    Private Payment_Run As String
    Private TempPayment_Run As String
    Private ReceivedSupp_Run As String, ReturnSupp_Run As String, Invoice_Run As String
    ''' <summary>
    ''' Set by any non-Enter, non-Escape key press and reset by Load and by a successful save;
    ''' FormClosing prompts only while it is True.
    ''' </summary>
    Dim IsModified As Boolean
    ''' <summary>
    ''' Applied both as the format text and as the number box's EditMask for every document type
    ''' when a branch has no stored row.
    ''' </summary>
    Private Const format_Default As String = "CCC-000000"
    ''' <summary>
    ''' Shorthand passed as the second argument of each FieldValue call in loadData.
    ''' </summary>
    Private Const typeString As TypeOfField = TypeOfField.typeString

    Private Sub frmMaintainRunning_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when the global exit-message setting is on and a key has been
        ' typed since the last load or save; otherwise the form closes without asking.
        If Use_Exit_Message_Approved = True And IsModified = True Then
            Dim resultDialog As DialogResult
            resultDialog = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1)
            If resultDialog = DialogResult.Cancel Then
                ' Cancel keeps the form open with the edits intact; answering No falls through and
                ' lets the form close without saving.
                e.Cancel = True
            ElseIf resultDialog = DialogResult.Yes Then
                ' PerformClick runs btnSave_Click with all its validation. Because only a
                ' successful save clears IsModified, a rejected or failed save leaves the flag
                ' True and the close is cancelled below.
                btnSave.PerformClick()
                If IsModified = True Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub frmMaintainRunning_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter moves focus to the next control instead of being typed, so it neither edits a
        ' field nor marks the form modified.
        If Asc(e.KeyChar) = Windows.Forms.Keys.Enter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            Exit Sub
        End If
        If Asc(e.KeyChar) = Windows.Forms.Keys.Escape Then
            ' Escape goes through btnClose_Click, so the usual FormClosing prompt still applies.
            btnClose_Click(Me, System.EventArgs.Empty)
            Exit Sub
        End If
        ' Only typed characters mark the form modified; ticking the checkbox or choosing another
        ' branch with the mouse does not.
        IsModified = True
    End Sub

    Private Sub frmMaintainRunning_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ClearDataInForm is called with the "lb*" pattern and Set_Language follows it, so this
        ' happens before any value is loaded.
        ClearDataInForm(Me, "lb*")
        Set_Language(Me)

        ' The title text before the first dot becomes the task ID and its first character the main
        ' menu. For a title "R05.Running No", TaskID is "R05" and MainMenu is "R".
        Dim ObjName() As String = Me.Text.Split(CChar("."))
        With CurrentTask
            .MainMenu = ObjName(0).Substring(0, 1)
            .TaskID = ObjName(0)
            ' The task ID taken from the title replaces whatever the caller set, and it is the ID
            ' used for the permission lookup below.
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        Save_Log(CurrentTask, "", "", LogTask_A.Open, 0, 0, 0, 0)

        ' Format and number boxes are capped at 12 characters, which leaves room for the
        ' 10-character default format.
        setText_MaxLength(12)

        _CompanyID = VanObj.Get_CompanyID()
        Me.lblCompany.Text = VanObj.Get_CompanyName(_CompanyID)
        ' Show_Branch runs while Loaded is still False, so its SelectedIndex change does not
        ' trigger loadData, and it leaves the edit panel disabled until a branch is chosen.
        Show_Branch(_CompanyID)

        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            ' Save is enabled when the group may create, modify or delete; with none of the three
            ' allowed, the button stays off and F10 is ignored too.
            If .Created = RecordPermission.Allow Or .Modified = RecordPermission.Allow Or .Deleted = RecordPermission.Allow Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
        End With

        ' Must come after Show_Branch. From here on, cboBranch changes load data and
        ' SetStateSaveButton may act.
        Loaded = True
        ' Cleared last so that nothing done during loading counts as a user edit.
        IsModified = False
    End Sub
    ''' <summary>
    ''' The payment and temp-payment boxes are not in this list, so they keep whatever limit the
    ''' designer gave them.
    ''' </summary>
    Private Sub setText_MaxLength(ByVal xMaxLenght As Integer)
        txtReceivedSupplierFormat.MaxLength = xMaxLenght
        ctxtReceivedSupplierNo.MaxLength = xMaxLenght
        txtReturnSupplierFormat.MaxLength = xMaxLenght
        ctxtReturnSupplierNo.MaxLength = xMaxLenght
        txtToVanFormat.MaxLength = xMaxLenght
        ctxtToVanNo.MaxLength = xMaxLenght
        txtReturnFormat.MaxLength = xMaxLenght
        ctxtReturnNo.MaxLength = xMaxLenght
        txtAdjustFormat.MaxLength = xMaxLenght
        ctxtAdjustNo.MaxLength = xMaxLenght
        txtTrnFormat.MaxLength = xMaxLenght
        ctxtTrnNo.MaxLength = xMaxLenght
        txtAdjTakeFormat.MaxLength = xMaxLenght
        ctxtAdjTakeNo.MaxLength = xMaxLenght
        txtInvoiceFormat.MaxLength = xMaxLenght
        ctxtInvoiceNo.MaxLength = xMaxLenght
        txtCNFormat.MaxLength = xMaxLenght
        ctxtCNNo.MaxLength = xMaxLenght
        txtPOFormat.MaxLength = xMaxLenght
        ctxtPONo.MaxLength = xMaxLenght
        txtTempInvFormat.MaxLength = xMaxLenght
        ctxtTempInvNo.MaxLength = xMaxLenght
        txtTempCNFormat.MaxLength = xMaxLenght
        ctxtTempCNNo.MaxLength = xMaxLenght
        txtTransportFormat.MaxLength = xMaxLenght
        ctxtTransportNo.MaxLength = xMaxLenght
        txtCustomerRunningNo.MaxLength = xMaxLenght
    End Sub

    ''' <summary>
    ''' Binds cboBranch to the company's branches, showing BranchName and using BranchCode as the
    ''' value that loadData and SaveData read.
    ''' </summary>
    Private Sub Show_Branch(ByVal iCompanyID As String)
        Try
            dsBranch = New DataSet
            BranchObj.Select_Branch_Combobox_Select(dsBranch, iCompanyID)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"
                .DataSource = dsBranch.Tables("Branch").DefaultView
                ' Selecting the first entry gives a known starting point. btnSave_Click refuses to
                ' save while index 0 is selected.
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            ' A load failure is only reported, which can leave the combo unbound; the Finally
            ' block still runs.
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success or failure, so nothing can be edited until
            ' cboBranch_SelectedIndexChanged calls loadData, which re-enables the panel.
            Me.XpGradientPanel1.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Fills every format and number field for one branch code. With a stored row, each format goes
    ''' into its text box and the number box's mask before the stored number is assigned. With no
    ''' row, every type gets format_Default and a blank number, and NewRecord becomes True.
    ''' </summary>
    Private Sub loadData(ByVal xBranchCode As String)
        Try
            Dim dtRunningNo As DataTable = RunningObj.GetRunningNo_DT(xBranchCode)
            Dim row As DataRow
            ' Only the first row is read; any further rows for the same branch are ignored.
            If dtRunningNo.Rows.Count > 0 Then
                row = dtRunningNo.Rows(0)
                txtInvoiceFormat.Text = FieldValue(row.Item("InvoiceFormat"), typeString)
                ' The mask is applied before the value, the same order the Enter handlers use, so
                ' the stored number is shown under its own format.
                ctxtInvoiceNo.EditMask = FieldValue(row.Item("InvoiceFormat"), typeString)
                ctxtInvoiceNo.Value = FieldValue(row.Item("InvoiceNo"), typeString)
                ' The text is captured after the value is set, so it reflects what the mask
                ' displays rather than the raw stored value.
                Invoice_Run = ctxtInvoiceNo.Text
                txtReceivedSupplierFormat.Text = FieldValue(row.Item("ReceivedSuppFormat"), typeString)
                ctxtReceivedSupplierNo.EditMask = FieldValue(row.Item("ReceivedSuppFormat"), typeString)
                ctxtReceivedSupplierNo.Value = FieldValue(row.Item("ReceivedSuppNo"), typeString)
                ReceivedSupp_Run = ctxtReceivedSupplierNo.Text
                txtReturnSupplierFormat.Text = FieldValue(row.Item("ReturnSuppFormat"), typeString)
                ctxtReturnSupplierNo.EditMask = FieldValue(row.Item("ReturnSuppFormat"), typeString)
                ctxtReturnSupplierNo.Value = FieldValue(row.Item("ReturnSuppNo"), typeString)
                ReturnSupp_Run = ctxtReturnSupplierNo.Text
                txtToVanFormat.Text = FieldValue(row.Item("ToVanFormat"), typeString)
                ctxtToVanNo.EditMask = FieldValue(row.Item("ToVanFormat"), typeString)
                ctxtToVanNo.Value = FieldValue(row.Item("ToVanNo"), typeString)
                ToVanRun = ctxtToVanNo.Text
                txtReturnFormat.Text = FieldValue(row.Item("ReturnFormat"), typeString)
                ctxtReturnNo.EditMask = FieldValue(row.Item("ReturnFormat"), typeString)
                ctxtReturnNo.Value = FieldValue(row.Item("ReturnNo"), typeString)
                RetRun = ctxtReturnNo.Text
                txtAdjustFormat.Text = FieldValue(row.Item("AdjustFormat"), typeString)
                ctxtAdjustNo.EditMask = FieldValue(row.Item("AdjustFormat"), typeString)
                ctxtAdjustNo.Value = FieldValue(row.Item("AdjustNo"), typeString)
                AdjRun = ctxtAdjustNo.Text
                txtTrnFormat.Text = FieldValue(row.Item("TrnFormat"), typeString)
                ctxtTrnNo.EditMask = FieldValue(row.Item("TrnFormat"), typeString)
                ctxtTrnNo.Value = FieldValue(row.Item("TrnNo"), typeString)
                TranRun = ctxtTrnNo.Text
                txtAdjTakeFormat.Text = FieldValue(row.Item("AdjTakeFormat"), typeString)
                ctxtAdjTakeNo.EditMask = FieldValue(row.Item("AdjTakeFormat"), typeString)
                ctxtAdjTakeNo.Value = FieldValue(row.Item("AdjTakeNo"), typeString)
                AdjTakeRun = ctxtAdjTakeNo.Text
                txtCNFormat.Text = FieldValue(row.Item("CNFormat"), typeString)
                ctxtCNNo.EditMask = FieldValue(row.Item("CNFormat"), typeString)
                ctxtCNNo.Value = FieldValue(row.Item("CNNo"), typeString)
                CNRun = ctxtCNNo.Text
                txtPOFormat.Text = FieldValue(row.Item("POFormat"), typeString)
                ctxtPONo.EditMask = FieldValue(row.Item("POFormat"), typeString)
                ctxtPONo.Value = FieldValue(row.Item("PONo"), typeString)
                PO_Run = ctxtPONo.Text
                txtTempInvFormat.Text = FieldValue(row.Item("TempInvFormat"), typeString)
                ctxtTempInvNo.EditMask = FieldValue(row.Item("TempInvFormat"), typeString)
                ctxtTempInvNo.Value = FieldValue(row.Item("TempInvNo"), typeString)
                TempInv_Run = ctxtTempInvNo.Text
                txtTempCNFormat.Text = FieldValue(row.Item("TempCNFormat"), typeString)
                ctxtTempCNNo.EditMask = FieldValue(row.Item("TempCNFormat"), typeString)
                ctxtTempCNNo.Value = FieldValue(row.Item("TempCNNo"), typeString)
                TempCN_Run = ctxtTempCNNo.Text
                txtTransportFormat.Text = FieldValue(row.Item("TransportFormat"), typeString)
                ctxtTransportNo.EditMask = FieldValue(row.Item("TransportFormat"), typeString)
                ctxtTransportNo.Value = FieldValue(row.Item("TransportNo"), typeString)
                Transport_Run = ctxtTransportNo.Text
                txtPaymentFormat.Text = FieldValue(row.Item("PaymentFormat"), typeString)
                ctxtPaymentNo.EditMask = FieldValue(row.Item("PaymentFormat"), typeString)
                ctxtPaymentNo.Value = FieldValue(row.Item("PaymentNo"), typeString)
                Payment_Run = ctxtPaymentNo.Text
                txtTempPaymentFormat.Text = FieldValue(row.Item("TempPaymentFormat"), typeString)
                ctxtTempPaymentNo.EditMask = FieldValue(row.Item("TempPaymentFormat"), typeString)
                ctxtTempPaymentNo.Value = FieldValue(row.Item("TempPaymentNo"), typeString)
                TempPayment_Run = ctxtTempPaymentNo.Text
                ' Customer_Auto_Running doubles as an on/off switch: blank or "0" means off,
                ' anything else is the customer running number.
                txtCustomerRunningNo.Text = CV.[String](row.Item("Customer_Auto_Running"))
                ' Trimmed comparison, so a stored " 0 " also reads as off. The checkbox and the
                ' enabled state of the number box are kept in step.
                If txtCustomerRunningNo.Text.Trim.Equals("") OrElse txtCustomerRunningNo.Text.Trim.Equals("0") Then
                    chbCustomerRunning.Checked = False
                    txtCustomerRunningNo.Enabled = False
                Else
                    chbCustomerRunning.Checked = True
                    txtCustomerRunningNo.Enabled = True
                End If
                ' A row exists, so the next save updates it instead of inserting.
                NewRecord = False
            Else
                ' No row for this branch: every type starts with format_Default and an empty
                ' number, so a save creates the row from these values.
                txtInvoiceFormat.Text = format_Default
                ctxtInvoiceNo.EditMask = format_Default
                ctxtInvoiceNo.Value = ""
                Invoice_Run = ctxtInvoiceNo.Text
                txtReceivedSupplierFormat.Text = format_Default
                ctxtReceivedSupplierNo.EditMask = format_Default
                ctxtReceivedSupplierNo.Value = ""
                ReceivedSupp_Run = ctxtReceivedSupplierNo.Text
                txtReturnSupplierFormat.Text = format_Default
                ctxtReturnSupplierNo.EditMask = format_Default
                ctxtReturnSupplierNo.Value = ""
                ReturnSupp_Run = ctxtReturnSupplierNo.Text
                txtToVanFormat.Text = format_Default
                ctxtToVanNo.EditMask = format_Default
                ctxtToVanNo.Value = ""
                ToVanRun = ctxtToVanNo.Text
                txtReturnFormat.Text = format_Default
                ctxtReturnNo.EditMask = format_Default
                ctxtReturnNo.Value = ""
                RetRun = ctxtReturnNo.Text
                txtAdjustFormat.Text = format_Default
                ctxtAdjustNo.EditMask = format_Default
                ctxtAdjustNo.Value = ""
                AdjRun = ctxtAdjustNo.Text
                txtTrnFormat.Text = format_Default
                ctxtTrnNo.EditMask = format_Default
                ctxtTrnNo.Value = ""
                TranRun = ctxtTrnNo.Text
                txtAdjTakeFormat.Text = format_Default
                ctxtAdjTakeNo.EditMask = format_Default
                ctxtAdjTakeNo.Value = ""
                AdjTakeRun = ctxtAdjTakeNo.Text
                txtCNFormat.Text = format_Default
                ctxtCNNo.EditMask = format_Default
                ctxtCNNo.Value = ""
                CNRun = ctxtCNNo.Text
                txtPOFormat.Text = format_Default
                ctxtPONo.EditMask = format_Default
                ctxtPONo.Value = ""
                PO_Run = ctxtPONo.Text
                txtTempInvFormat.Text = format_Default
                ctxtTempInvNo.EditMask = format_Default
                ctxtTempInvNo.Value = ""
                TempInv_Run = ctxtTempInvNo.Text
                txtTempCNFormat.Text = format_Default
                ctxtTempCNNo.EditMask = format_Default
                ctxtTempCNNo.Value = ""
                TempCN_Run = ctxtTempCNNo.Text
                txtTransportFormat.Text = format_Default
                ctxtTransportNo.EditMask = format_Default
                ctxtTransportNo.Value = ""
                Transport_Run = ctxtTransportNo.Text
                txtPaymentFormat.Text = format_Default
                ctxtPaymentNo.EditMask = format_Default
                ctxtPaymentNo.Value = ""
                Payment_Run = ctxtPaymentNo.Text
                txtTempPaymentFormat.Text = format_Default
                ctxtTempPaymentNo.EditMask = format_Default
                ctxtTempPaymentNo.Value = ""
                TempPayment_Run = ctxtTempPaymentNo.Text
                txtCustomerRunningNo.Text = ""
                chbCustomerRunning.Checked = False
                txtCustomerRunningNo.Enabled = False
                ' The next save will INSERT a new row keyed by the selected branch code.
                NewRecord = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "loadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Re-enables editing even when loading failed; cboBranch_SelectedIndexChanged then
            ' disables it again when the first list entry is selected.
            Me.XpGradientPanel1.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Treats Nothing as an empty string and doubles each single quote so the value fits inside a
    ''' quoted SQL literal. For example, "A'B" becomes "A''B".
    ''' </summary>
    Private Function SqlText(ByVal xValue As String) As String
        Return If(xValue, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds one INSERT or UPDATE from every field on the form and hands it to RunningObj. Any
    ''' exception is caught and shown here, and IsModified and NewRecord then keep their
    ''' values.
    ''' </summary>
    Private Function SaveData()
        Dim strInsert As String = ""
        Try
            If NewRecord Then
                ' The column list order must match the VALUES order built below pair by pair.
                ' Adding a document type means extending both lists, plus the UPDATE branch and
                ' loadData.
                strInsert = " INSERT INTO RunningNumber(TransacNo,ToVanFormat,ToVanNo,ReturnFormat,ReturnNo,"
                strInsert += "AdjustFormat,AdjustNo,TrnFormat,TrnNo,AdjTakeFormat,AdjTakeNo,CNFormat,CNNo"
                strInsert += ",ReceivedSuppFormat,ReceivedSuppNo,ReturnSuppFormat,ReturnSuppNo,InvoiceFormat,InvoiceNo"
                strInsert += ",POFormat,PONo"
                strInsert += ",TempInvFormat,TempInvNo"
                strInsert += ",TempCNFormat,TempCNNo"
                strInsert += ",TransportFormat,TransportNo"
                strInsert += ",PaymentFormat,PaymentNo,TempPaymentFormat,TempPaymentNo"
                strInsert += ",Customer_Auto_Running"
                strInsert += ")"
                strInsert += " VALUES("
                ' The branch code is written into TransacNo through CSQ; the UPDATE below uses the
                ' same expression as its key, so both target one row per branch.
                strInsert &= CSQ(Me.cboBranch.SelectedValue.ToString) & ","
                strInsert &= "'" & SqlText(txtToVanFormat.Text) & "','" & SqlText(ctxtToVanNo.Text) & "',"
                strInsert &= "'" & SqlText(txtReturnFormat.Text) & "','" & SqlText(ctxtReturnNo.Text) & "',"
                strInsert &= "'" & SqlText(txtAdjustFormat.Text) & "','" & SqlText(ctxtAdjustNo.Text) & "',"
                strInsert &= "'" & SqlText(txtTrnFormat.Text) & "','" & SqlText(ctxtTrnNo.Text) & "',"
                strInsert &= "'" & SqlText(txtAdjTakeFormat.Text) & "','" & SqlText(ctxtAdjTakeNo.Text) & "',"
                strInsert &= "'" & SqlText(txtCNFormat.Text) & "','" & SqlText(ctxtCNNo.Text) & "',"
                strInsert &= "'" & SqlText(txtReceivedSupplierFormat.Text) & "','" & SqlText(ctxtReceivedSupplierNo.Text) & "',"
                strInsert &= "'" & SqlText(txtReturnSupplierFormat.Text) & "','" & SqlText(ctxtReturnSupplierNo.Text) & "',"
                strInsert &= "'" & SqlText(txtInvoiceFormat.Text) & "','" & SqlText(ctxtInvoiceNo.Text) & "',"
                strInsert &= "'" & SqlText(txtPOFormat.Text) & "','" & SqlText(ctxtPONo.Text) & "',"
                strInsert &= "'" & SqlText(txtTempInvFormat.Text) & "','" & SqlText(ctxtTempInvNo.Text) & "',"
                strInsert &= "'" & SqlText(txtTempCNFormat.Text) & "','" & SqlText(ctxtTempCNNo.Text) & "',"
                strInsert &= "'" & SqlText(txtTransportFormat.Text) & "','" & SqlText(ctxtTransportNo.Text) & "',"
                strInsert &= "'" & SqlText(txtPaymentFormat.Text) & "','" & SqlText(ctxtPaymentNo.Text) & "',"
                strInsert &= "'" & SqlText(txtTempPaymentFormat.Text) & "','" & SqlText(ctxtTempPaymentNo.Text) & "',"
                ' An unchecked box stores '0', the value loadData reads back as "off", regardless
                ' of any text left in the box.
                If chbCustomerRunning.Checked Then
                    strInsert &= "'" & SqlText(txtCustomerRunningNo.Text) & "'"
                Else
                    strInsert &= "'0'"
                End If
                strInsert &= ")"
            Else
                strInsert = " UPDATE RunningNumber SET "
                strInsert &= "ToVanFormat = '" & SqlText(txtToVanFormat.Text) & "',"
                strInsert &= "ToVanNo = '" & SqlText(ctxtToVanNo.Text) & "',"

                strInsert &= "ReturnFormat = '" & SqlText(txtReturnFormat.Text) & "',"
                strInsert &= "ReturnNo = '" & SqlText(ctxtReturnNo.Text) & "',"

                strInsert &= "AdjustFormat = '" & SqlText(txtAdjustFormat.Text) & "',"
                strInsert &= "AdjustNo = '" & SqlText(ctxtAdjustNo.Text) & "',"

                strInsert &= "TrnFormat = '" & SqlText(txtTrnFormat.Text) & "',"
                strInsert &= "TrnNo = '" & SqlText(ctxtTrnNo.Text) & "',"

                strInsert &= "AdjTakeFormat = '" & SqlText(txtAdjTakeFormat.Text) & "',"
                strInsert &= "AdjTakeNo = '" & SqlText(ctxtAdjTakeNo.Text) & "',"

                strInsert &= "CNFormat = '" & SqlText(txtCNFormat.Text) & "',"
                strInsert &= "CNNo = '" & SqlText(ctxtCNNo.Text) & "',"

                strInsert &= "ReceivedSuppFormat = '" & SqlText(txtReceivedSupplierFormat.Text) & "',"
                strInsert &= "ReceivedSuppNo = '" & SqlText(ctxtReceivedSupplierNo.Text) & "',"

                strInsert &= "ReturnSuppFormat = '" & SqlText(txtReturnSupplierFormat.Text) & "',"
                strInsert &= "ReturnSuppNo = '" & SqlText(ctxtReturnSupplierNo.Text) & "',"

                strInsert &= "InvoiceFormat = '" & SqlText(txtInvoiceFormat.Text) & "',"
                strInsert &= "InvoiceNo = '" & SqlText(ctxtInvoiceNo.Text) & "',"

                strInsert &= "POFormat = '" & SqlText(txtPOFormat.Text) & "',"
                strInsert &= "PONo = '" & SqlText(ctxtPONo.Text) & "',"

                strInsert &= "TempInvFormat = '" & SqlText(txtTempInvFormat.Text) & "',"
                strInsert &= "TempInvNo = '" & SqlText(ctxtTempInvNo.Text) & "',"

                strInsert &= "TempCNFormat = '" & SqlText(txtTempCNFormat.Text) & "',"
                strInsert &= "TempCNNo = '" & SqlText(ctxtTempCNNo.Text) & "',"

                strInsert &= "TransportFormat = '" & SqlText(txtTransportFormat.Text) & "',"
                strInsert &= "TransportNo = '" & SqlText(ctxtTransportNo.Text) & "',"

                strInsert &= " PaymentFormat = '" & SqlText(txtPaymentFormat.Text) & "',"
                strInsert &= "PaymentNo = '" & SqlText(ctxtPaymentNo.Text) & "',"
                strInsert &= " TempPaymentFormat = '" & SqlText(txtTempPaymentFormat.Text) & "',"
                strInsert &= "TempPaymentNo = '" & SqlText(ctxtTempPaymentNo.Text) & "',"

                If chbCustomerRunning.Checked Then
                    strInsert &= "Customer_Auto_Running = '" & SqlText(txtCustomerRunningNo.Text) & "'"
                Else
                    strInsert &= "Customer_Auto_Running = '0'"
                End If

                ' Every column except TransacNo is rewritten on each update, including ones the
                ' user did not touch.
                strInsert &= " WHERE TransacNo = " & CSQ(Me.cboBranch.SelectedValue.ToString)

            End If
            ' The NewRecord flag is passed along with the statement text. When the call returns
            ' False, no message is shown and both flags stay unchanged, so a later close still
            ' prompts.
            If RunningObj.SaveData(strInsert, NewRecord) Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Running No.", MessageBoxButtons.OK, MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
                ' Only a confirmed save clears these; the row now exists, so the next save for
                ' this branch is an UPDATE.
                IsModified = False
                NewRecord = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub frmMaintainRunning_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F10 calls the same handler as the button, so it goes through the same validation, but
        ' only while the button is enabled.
        If e.KeyCode = Keys.F10 And btnSave.Enabled = True Then btnSave_Click(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Never disables the button. It only turns it back on after Load has finished, when it is off
    ''' and the group has at least one of the create, modify or delete permissions.
    ''' </summary>
    Private Sub SetStateSaveButton()
        If btnSave.Enabled = False AndAlso Loaded AndAlso (rGroupPermission.Created = RecordPermission.Allow Or rGroupPermission.Modified = RecordPermission.Allow Or rGroupPermission.Deleted = RecordPermission.Allow) Then btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' The format is applied lazily: editing a format text box changes nothing until focus enters
    ''' its number box. Then, if the format differs from the current mask, the mask is replaced and
    ''' the number cleared. Changing "CCC-000000" to "CC-0000" and tabbing in leaves an empty box
    ''' under the new mask.
    ''' </summary>
    Private Sub ctxtToVanNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtToVanNo.Enter
        If txtToVanFormat.Text <> ctxtToVanNo.EditMask Then
            ctxtToVanNo.EditMask = txtToVanFormat.Text
            ctxtToVanNo.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' The same lazy mask update as the ToVan number box, for the return number.
    ''' </summary>
    Private Sub ctxtReturnNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtReturnNo.Enter
        If txtReturnFormat.Text <> ctxtReturnNo.EditMask Then
            ctxtReturnNo.EditMask = txtReturnFormat.Text
            ctxtReturnNo.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' The same lazy mask update, for the adjust number.
    ''' </summary>
    Private Sub ctxtAdjustNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtAdjustNo.Enter
        If txtAdjustFormat.Text <> ctxtAdjustNo.EditMask Then
            ctxtAdjustNo.EditMask = txtAdjustFormat.Text
            ctxtAdjustNo.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' The same lazy mask update, for the transfer number.
    ''' </summary>
    Private Sub ctxtTrnNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtTrnNo.Enter
        If txtTrnFormat.Text <> ctxtTrnNo.EditMask Then
            ctxtTrnNo.EditMask = txtTrnFormat.Text
            ctxtTrnNo.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' The same lazy mask update, for the adjust-take number.
    ''' </summary>
    Private Sub ctxtAdjTakeNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtAdjTakeNo.Enter
        If txtAdjTakeFormat.Text <> ctxtAdjTakeNo.EditMask Then
            ctxtAdjTakeNo.EditMask = txtAdjTakeFormat.Text
            ctxtAdjTakeNo.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' The same lazy mask update, for the credit-note number.
    ''' </summary>
    Private Sub ctxtCNNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtCNNo.Enter
        If txtCNFormat.Text <> ctxtCNNo.EditMask Then
            ctxtCNNo.EditMask = txtCNFormat.Text
            ctxtCNNo.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Every number box's TextChanged routes here, so loading or typing a number can re-enable Save
    ''' within the permission rule.
    ''' </summary>
    Private Sub ctxtToVanNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtToVanNo.TextChanged
        SetStateSaveButton()
    End Sub

    Private Sub ctxtReturnNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtReturnNo.TextChanged
        SetStateSaveButton()
    End Sub

    Private Sub ctxtAdjustNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtAdjustNo.TextChanged
        SetStateSaveButton()
    End Sub

    Private Sub ctxtTrnNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtTrnNo.TextChanged
        SetStateSaveButton()
    End Sub

    Private Sub ctxtAdjTakeNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtAdjTakeNo.TextChanged
        SetStateSaveButton()
    End Sub

    Private Sub ctxtCNNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtCNNo.TextChanged
        SetStateSaveButton()
    End Sub

    Private Sub ctxtPONo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxtPONo.TextChanged
        SetStateSaveButton()
    End Sub

    Private Sub ctxtTempInvNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxtTempInvNo.TextChanged
        SetStateSaveButton()
    End Sub

    Private Sub ctxtTempCNNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxtTempCNNo.TextChanged
        SetStateSaveButton()
    End Sub

    ''' <summary>
    ''' Three checks run before saving, and each failure exits without touching IsModified, so a
    ''' close that triggered the save is cancelled.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The company must have both an ID and a resolved name from Load.
        If _CompanyID = "" OrElse Me.lblCompany.Text = "" Then
            Dim xMessage As String = "Invalid data."
            MessageAlert.Show_NoHeader(Get_Language(xMessage), "Company", MessageBoxButtons.OK, MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' The first branch entry is never accepted, even if it is a real branch, because
        ' Show_Branch always starts the list there.
        If cboBranch.SelectedIndex = 0 Then
            Dim xMessage As String = "Invalid data."
            MessageAlert.Show_NoHeader(Get_Language(xMessage), "Branch", MessageBoxButtons.OK, MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If chbCustomerRunning.Checked Then
            ' Unlike loadData, this comparison is exact, so only an empty string or a literal "0"
            ' is rejected.
            If txtCustomerRunningNo.Text.Equals("") OrElse txtCustomerRunningNo.Text.Equals("0") Then
                Dim xMessage As String = "Invalid data."
                MessageBox.Show(Get_Language(xMessage), "Customer Running No.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        ' SaveData shows its own success or error message.
        SaveData()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing always goes through FormClosing, which may prompt to save or cancel the close.
        Me.Close()
    End Sub

    Private Sub ctxtReceivedSupplierNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtReceivedSupplierNo.Enter
        If txtReceivedSupplierFormat.Text <> ctxtReceivedSupplierNo.EditMask Then
            ctxtReceivedSupplierNo.EditMask = txtReceivedSupplierFormat.Text
            ctxtReceivedSupplierNo.Value = ""
        End If
    End Sub
    ''' <summary>
    ''' False until the end of Load, so branch-list changes made during setup do not load data and
    ''' do not re-enable Save.
    ''' </summary>
    Dim Loaded As Boolean = False

    ''' <summary>
    ''' Each branch change reloads all fields without asking, so edits not yet saved are replaced,
    ''' while IsModified stays as it was.
    ''' </summary>
    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        If Loaded Then
            loadData(cboBranch.SelectedValue.ToString)
            ' loadData's Finally enabled the panel, so it is disabled again here to block editing
            ' while the first list entry is selected.
            If cboBranch.SelectedIndex = 0 Then
                Me.XpGradientPanel1.Enabled = False
            End If
        End If

    End Sub

    Private Sub cboBranch_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedValueChanged
    End Sub

    Private Sub chbCustomerRunning_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbCustomerRunning.CheckedChanged
    End Sub
    ''' <summary>
    ''' Format text changes need no handling here; the matching number box's Enter handler applies a
    ''' new format when focus reaches it.
    ''' </summary>
    Private Sub txtPOFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPOFormat.TextChanged
    End Sub

    Private Sub ctxtReceivedSupplierNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtReceivedSupplierNo.TextChanged
        SetStateSaveButton()
    End Sub

    Private Sub txtTempInvFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTempInvFormat.TextChanged
    End Sub

    ''' <summary>
    ''' The same lazy mask update, for the supplier-return number.
    ''' </summary>
    Private Sub ctxtReturnSupplierNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtReturnSupplierNo.Enter
        If txtReturnSupplierFormat.Text <> ctxtReturnSupplierNo.EditMask Then
            ctxtReturnSupplierNo.EditMask = txtReturnSupplierFormat.Text
            ctxtReturnSupplierNo.Value = ""
        End If
    End Sub


    Private Sub txtTempCNFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTempCNFormat.TextChanged
    End Sub

    Private Sub txtTransportFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTransportFormat.TextChanged
    End Sub

    Private Sub ctxtTransportNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtTransportNo.TextChanged
        SetStateSaveButton()
    End Sub
    Private Sub txtPaymentFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPaymentFormat.TextChanged
    End Sub

    Private Sub ctxtPaymentNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtPaymentNo.TextChanged
        SetStateSaveButton()
    End Sub

    Private Sub txtTempPaymentFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTempPaymentFormat.TextChanged
    End Sub

    Private Sub ctxTempPaymentNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtTempPaymentNo.TextChanged
        SetStateSaveButton()
    End Sub

    Private Sub txtCNFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCNFormat.TextChanged
    End Sub

    Private Sub ctxtReturnSupplierNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtReturnSupplierNo.TextChanged
        SetStateSaveButton()
    End Sub


    Private Sub txtToVanFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtToVanFormat.TextChanged
    End Sub

    Private Sub txtReceivedSupplierFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReceivedSupplierFormat.TextChanged
    End Sub

    Private Sub txtReturnSupplierFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReturnSupplierFormat.TextChanged
    End Sub

    ''' <summary>
    ''' The same lazy mask update, for the invoice number.
    ''' </summary>
    Private Sub ctxtInvoiceNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtInvoiceNo.Enter
        If txtInvoiceFormat.Text <> ctxtInvoiceNo.EditMask Then
            ctxtInvoiceNo.EditMask = txtInvoiceFormat.Text
            ctxtInvoiceNo.Value = ""
        End If
    End Sub

    Private Sub ctxtInvoiceNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtInvoiceNo.TextChanged
        SetStateSaveButton()
    End Sub

    ''' <summary>
    ''' The same lazy mask update, for the purchase-order number.
    ''' </summary>
    Private Sub ctxtPONo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtPONo.Enter
        If txtPOFormat.Text <> ctxtPONo.EditMask Then
            ctxtPONo.EditMask = txtPOFormat.Text
            ctxtPONo.Value = ""
        End If
    End Sub


    ''' <summary>
    ''' The same lazy mask update, for the temporary invoice number.
    ''' </summary>
    Private Sub ctxtTempInvNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtTempInvNo.Enter
        If txtTempInvFormat.Text <> ctxtTempInvNo.EditMask Then
            ctxtTempInvNo.EditMask = txtTempInvFormat.Text
            ctxtTempInvNo.Value = ""
        End If
    End Sub


    ''' <summary>
    ''' The same lazy mask update, for the temporary credit-note number.
    ''' </summary>
    Private Sub ctxtTempCNNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtTempCNNo.Enter
        If txtTempCNFormat.Text <> ctxtTempCNNo.EditMask Then
            ctxtTempCNNo.EditMask = txtTempCNFormat.Text
            ctxtTempCNNo.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Click is used rather than CheckedChanged, whose handler is empty, so setting Checked from
    ''' loadData does not run this code. Checked already holds the state after the click.
    ''' </summary>
    Private Sub chbCustomerRunning_Click(sender As Object, e As EventArgs) Handles chbCustomerRunning.Click
        txtCustomerRunningNo.Enabled = chbCustomerRunning.Checked
        If chbCustomerRunning.Checked = False Then
            ' Unchecking clears the number. Re-checking starts empty, and btnSave_Click refuses an
            ' empty number while the box is checked.
            txtCustomerRunningNo.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The same lazy mask update, for the transport number.
    ''' </summary>
    Private Sub ctxtTransportNo_Enter(sender As Object, e As EventArgs) Handles ctxtTransportNo.Enter
        If txtTransportFormat.Text <> ctxtTransportNo.EditMask Then
            ctxtTransportNo.EditMask = txtTransportFormat.Text
            ctxtTransportNo.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' The same lazy mask update, for the payment number.
    ''' </summary>
    Private Sub ctxtPaymentNo_Enter(sender As Object, e As EventArgs) Handles ctxtPaymentNo.Enter
        If txtPaymentFormat.Text <> ctxtPaymentNo.EditMask Then
            ctxtPaymentNo.EditMask = txtPaymentFormat.Text
            ctxtPaymentNo.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' The same lazy mask update, for the temporary payment number, whose handlers use the ctxTemp
    ''' prefix but are bound to ctxtTempPaymentNo.
    ''' </summary>
    Private Sub ctxTempPaymentNo_Enter(sender As Object, e As EventArgs) Handles ctxtTempPaymentNo.Enter
        If txtTempPaymentFormat.Text <> ctxtTempPaymentNo.EditMask Then
            ctxtTempPaymentNo.EditMask = txtTempPaymentFormat.Text
            ctxtTempPaymentNo.Value = ""
        End If
    End Sub
End Class
