' Maintains bill-level discount schemes. Each scheme has a header (number, description, break
' basis, discount target, priority, promotion dates, approval flag) and a set of step rows, where
' each step holds a break amount and a discount amount, a discount percent or a free item group.
' At load the list box is filled with every stored discount. Double-clicking an entry loads its
' header and steps. Step edits build up in the in-memory dsDetail table. Update_Discount then
' saves the header, deletes the stored steps and rewrites them all inside one DiscSeqObj
' transaction. The group permission record fetched in Set_Permission gates creating, saving,
' deleting and approving, and it also decides which buttons and group boxes are enabled.
' IsCheckSave tracks unsaved edits, so closing the form or switching to another discount can offer
' to save first.
Option Strict Off
Option Explicit On

Imports System.IO.Directory
Imports System.Drawing.Image
Imports System.Convert
Imports System.Diagnostics.FileVersionInfo

Public Class frmBillDiscountMaintain

    ''' <summary>
    ''' Assigned by the caller through GroupID. Set_Permission passes it with _TaskID to fetch the
    ''' permission record, so it has to be set before the form loads.
    ''' </summary>
    Private _GroupID As String
    ''' <summary>
    ''' The Load handler overwrites this with the task ID taken from the form caption, so any value
    ''' set through TaskID before Load is replaced.
    ''' </summary>
    Private _TaskID As String

    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property

    ''' <summary>
    ''' rGroupPermission starts as a fresh record and is replaced in Set_Permission. Every action
    ''' handler compares its Created, Modified, Deleted or Approved field with
    ''' RecordPermission.Allow before doing any work.
    ''' </summary>
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord

    ''' <summary>
    ''' Clear_Screen and Create_NewDiscount set this True. Set_Permission reads it to decide whether
    ''' the Approve button is shown and whether the header and detail boxes can be edited.
    ''' </summary>
    Public NewDiscount As Boolean
    Private DiscType As DataModule.DiscountType


    '*** Group Discount ***
    Private gGroupDiscNo As String
    Private gGroupSize As Short

    '*** Discount ***
    Private OldTab As Short

    Private DiscSeqObj As New DiscSeqHeader
    ''' <summary>
    ''' Holds the header currently being edited. Show_DiscountHeader fills it through Get_Header.
    ''' Update_Discount copies the screen fields into it before saving, then reads its IsRecord flag
    ''' to choose between adding and rewriting a list entry.
    ''' </summary>
    Private rHeader As DiscSeqHeader.HEADER_Row
    ''' <summary>
    ''' Holds the "DiscSeqDetail" table, keyed on Step. Show_DiscountDetail rebuilds it, and the
    ''' grid is bound to its default view, so rows added or removed here appear in the grid at once.
    ''' </summary>
    Private dsDetail As DataSet

    ''' <summary>
    ''' Step key of the grid row picked by double-click. The value 0 means no row is picked:
    ''' btnAddToStep then appends a new step, and btnRemoveStep reports that nothing was found. Both
    ''' handlers set it back to 0 when they finish.
    ''' </summary>
    Private _stepno As Short

    Private ShopObj As New ShopType
    Private CustObj As New Customer
    Private ProdObj As New Product
    Private UnitItemObj As New UnitOfItem
    Private PromObj As New Promotion
    ''' <summary>
    ''' Unsaved-changes flag. Key presses, changes to the discount-for combo, and changes to
    ''' priority or dates set it. A successful save, starting a new discount and loading a discount
    ''' from the list clear it.
    ''' </summary>
    Private IsCheckSave As Boolean = False

    ''' <summary>
    ''' Index in lvBillDiscNo of the discount on screen, or -1 for none. Save, approve and delete
    ''' use it to rewrite or remove that entry.
    ''' </summary>
    Private SelectedRowIndex As Integer = -1


    ''' <summary>
    ''' The save prompt appears only when the global exit-message setting is on and there are
    ''' unsaved edits. Cancel keeps the form open. Yes saves and keeps the form open if the save
    ''' fails. No closes the form and discards the edits.
    ''' </summary>
    Private Sub frmDiscMaintain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim mField As String
        Dim rValue As DialogResult
        If (mDeclaration.Use_Exit_Message_Approved = True And IsCheckSave = True) Then
            mField = "Do you want to save the changes?"
            rValue = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If rValue <> DialogResult.Cancel Then
                If rValue = DialogResult.Yes Then
                    If Update_Discount() = False Then
                        e.Cancel = True
                    End If
                End If
            Else
                e.Cancel = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' The order of steps matters here. The task ID is taken from the caption before Set_Permission
    ''' runs, because Set_Permission looks up permissions by _TaskID. Create_NewDiscount comes last
    ''' because it checks the Created permission that Set_Permission has just loaded.
    ''' </summary>
    Private Sub frmDiscMaintain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        OldTab = 0
        DiscType = DataModule.DiscountType.BILL_DISCOOUNT

        Call Clear_Screen()
        Call LanguageRM.Set_Language(Me)
        ' The caption shows an empty priority slot until a discount is loaded and
        ' Show_DiscountHeader writes its priority in.
        btnPromOrdering.Text = LanguageRM.Get_Language_ExactData("Ordering") + " <  > "

        frmLookupProduct.ProdCategory = ""

        Dim sysConfObj As New SysConf
        ' Reads the rounding setting into LANRERO.Use_Round_Digit for use elsewhere.
        sysConfObj.Get_SystemConfig_Use_Round_Digit("Use_Round_Digit", LANRERO.Use_Round_Digit)

        ' The caption is expected in the form "ID.Name". The text before the first dot becomes the
        ' task ID, and its first character becomes the main menu. For example, the caption
        ' "B7.Bill Discount" gives TaskID "B7" and MainMenu "B".
        Dim aText As String() = Text.Split(".")
        With LANRERO.CurrentTask
            .MainMenu = aText(0).Substring(0, 1)
            .TaskID = aText(0)
            _TaskID = .TaskID
            .ScreenName = Text
            .ChangeData = ""
        End With
        LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
        Call Set_Permission()
        ' Index 1 is the break-by choice that Show_DiscountHeader uses for any code other than
        ' "Q". Setting it fires cmbBreakBy_SelectedIndexChanged, which enables the break amount
        ' box.
        cmbBreakBy.SelectedIndex = 1
        Call LoadAllDiscountNo()
        Call Create_NewDiscount()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Builds each entry as "mark : DiscSeq : FreeItemCode". The mark is "A" for approved and two
    ''' spaces otherwise, so an unapproved entry starts with "   : ", which is the prefix the search
    ''' box looks for. The list is hidden while it fills so it is not redrawn once per item.
    ''' </summary>
    Private Sub LoadAllDiscountNo()
        Try
            Dim dt As DataTable = DiscSeqObj.Get_AllDiscSeq("")
            Dim row As DataRow

            lvBillDiscNo.Visible = False
            For Each row In dt.Rows
                ' The Approved column value is used directly as the IIf condition, so it must
                ' convert to Boolean. The third part comes from the FreeItemCode column here,
                ' whereas entries added or rewritten after a save put the description in that
                ' slot.
                lvBillDiscNo.Items.Add(IIf(CV.String(row.Item("Approved")), "A", "  ") & " : " & CV.String(row.Item("DiscSeq")) & " : " & CV.String(row.Item("FreeItemCode")))
            Next

            lvBillDiscNo.Visible = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LoadAllDiscountNo")
        End Try
    End Sub

    ''' <summary>
    ''' Users with the Approve right who are in one of the listed administrator groups keep the
    ''' screen as it is. Other users with that right get the Approve button hidden for a new
    ''' discount, and read-only boxes with a visible Approve button for an existing one. After that,
    ''' a new discount always hides Approve and enables both boxes. Users without the Approve right
    ''' get Approve hidden, and the add and remove step buttons follow their Create/Modify and
    ''' Delete rights.
    ''' </summary>
    Private Sub Set_Permission()
        Try
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
            With rGroupPermission
                If .Approved = RecordPermission.Allow Then
                    ' The login group ID is lowered and trimmed before it is compared, so "Admin "
                    ' matches "admin".
                    Select Case mDeclaration.Login_Account.GroupID.ToLower().Trim()
                        Case "melvero", "admin", "administrator", "administrators"
                            'Nothing to disabled screen.
                        Case Else
                            If NewDiscount = True Then
                                btnApproved.Enabled = False
                                btnApproved.Visible = False
                            Else
                                btnApproved.Enabled = True
                                btnApproved.Visible = True

                                gbDiscountHeader.Enabled = False
                                gbDiscountDetail.Enabled = False
                            End If

                    End Select
                    If NewDiscount Then
                        btnApproved.Enabled = False
                        btnApproved.Visible = False

                        gbDiscountHeader.Enabled = True
                        gbDiscountDetail.Enabled = True
                    End If
                Else
                    btnApproved.Enabled = False
                    btnApproved.Visible = False

                    gbDiscountHeader.Enabled = True
                    gbDiscountDetail.Enabled = True

                    If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                        btnAddToStep.Enabled = True
                    Else
                        btnAddToStep.Enabled = False
                    End If

                    If .Deleted = RecordPermission.Allow Then
                        btnRemoveStep.Enabled = True
                    Else
                        btnRemoveStep.Enabled = False
                    End If

                End If

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Calling Show_DiscountDetail with an empty number loads an empty "DiscSeqDetail" table that
    ''' still has its columns and key. This way dsDetail always exists for btnAddToStep and
    ''' Update_Discount. Clearing the number and Tag also stops Delete_Discount from running until a
    ''' discount is loaded again.
    ''' </summary>
    Private Sub Clear_Screen()

        Try
            NewDiscount = True

            Call ClearDataInForm(Me, "lb*")
            InitNumericInput()
            dtpStartDate.Value = Today.Date
            dtpEndDate.Value = Today.Date

            Show_DiscountDetail("")
            Show_DiscountDetail("")
            txtDiscSeqNo.Text = ""
            txtDiscSeqNo.Tag = ""
            txtDiscSeqNo.Enabled = True
            txtDescription.Text = ""

            ' The customer button stays disabled until a discount-for choice is made. Setting the
            ' combo to -1 below makes its change handler exit early, so no warning appears.
            Button_SelectCust.Enabled = False

            cmbDiscFor.SelectedIndex = -1
            chkIsPromo.Checked = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Clear_Screen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the step entry boxes so the next step starts blank. It is used after each add or
    ''' remove, and when a grid double-click finds nothing.
    ''' </summary>
    Private Sub InitNumericInput()
        txtBreakAmt.Text = "0.00"
        txtDiscAmt.Text = "0.00"
        txtDiscPer.Text = "0.00"
        txtFreeItem.Text = ""
        lbFreeItemDesc.Text = ""
        txtFreeItemQty.Text = ""
    End Sub

    ''' <summary>
    ''' Without the Created right the screen is left untouched. Otherwise the dates set here are
    ''' overwritten with today's date by Clear_Screen. Focus moves to the number box because every
    ''' step entry and combo handler needs a number first.
    ''' </summary>
    Public Sub Create_NewDiscount()

        If (rGroupPermission.Created <> RecordPermission.Allow) Then
            LANRERO.Show_MSG_Permission()
            Exit Sub
        End If
        Try
            NewDiscount = True
            Call ClearDataInForm(Me, "lb*")
            InitNumericInput()
            rHeader = Nothing
            dtpStartDate.Value = Now()
            dtpEndDate.Value = Now()

            Call Clear_Screen()
            chkIsPromo.Checked = False
            cmbDiscFor.Enabled = True
            cmbDiscFor.SelectedItem = ""
            txtDiscSeqNo.Focus()
            ' Clearing the flag has to come last, because the date and combo changes above raise
            ' events that set IsCheckSave to True.
            IsCheckSave = False
            SelectedRowIndex = -1
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create_NewDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only after the transaction commits. Every validation exit leaves the return
    ''' value at its default of False, which lets FormClosing and the list double-click cancel their
    ''' action. The checks run in order: rights, number, description, break basis, discount target,
    ''' at least one step. Then the header is saved, all stored steps for the number are deleted,
    ''' and each table row is written back.
    ''' </summary>
    Public Function Update_Discount() As Boolean
        With rGroupPermission
        If (.Created <> RecordPermission.Allow And .Modified <> RecordPermission.Allow) Then
            LANRERO.Show_MSG_Permission()
            Exit Function
        End If

        Dim mField As String
        Dim ret As Boolean

        If txtDiscSeqNo.Text.Trim() = "" Then
            mField = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mField), "Save", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtDiscSeqNo.Focus()
            Exit Function
        End If

        If txtDescription.Text.Trim() = "" Then
            mField = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mField), "Save", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtDescription.Focus()
            Exit Function
        End If

        ' An empty combo selection stops the save here, before any database work starts.
        If cmbBreakBy.SelectedItem = "" Then
            mField = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mField), "Save", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            cmbBreakBy.Focus()
            Exit Function
        End If

        If cmbDiscFor.SelectedItem = "" Then
            mField = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mField), "Save", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            cmbDiscFor.Focus()
            Exit Function
        End If

        If ValidDiscSeq() = False Then Exit Function

        Call ValidNumericInput()

        ' A discount needs at least one step. Without this check, saving would write a header and
        ' then delete all of its stored steps.
        If dsDetail.Tables("DiscSeqDetail").Rows.Count = 0 Then
            mField = "Please fill in at least one promotion condition."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' The header save, the step delete and every step insert share one transaction. Each
        ' failing Save call rolls back and returns before the commit.
        DiscSeqObj.BEGIN_TRANS()
        Try
                With rHeader
                    .DiscSeq = txtDiscSeqNo.Text.Trim()
                    .Priority = CStr(NumericPriority.Value)
                    .Description = txtDescription.Text
                    ' Only the first character of each combo item is stored, for example "Q" for a
                    ' break-by item whose text starts with Q. Show_DiscountHeader maps "Q" and "P"
                    ' back to index 0 and any other code to index 1.
                    .BreakBy = Strings.Left(CStr(cmbBreakBy.SelectedItem), 1)
                    .DiscFor = Strings.Left(CStr(cmbDiscFor.SelectedItem), 1)
                    ' Dates are stored through DataModule.ConvertDateFormat, and
                    ' Show_DiscountHeader reverses them with RevertDateFormat.
                    .PromoStartDate = DataModule.ConvertDateFormat(dtpStartDate.Value)
                    .PromoEndDate = DataModule.ConvertDateFormat(dtpEndDate.Value)
                    If chkIsPromo.Checked Then
                        .IsPromotion = "1"
                    Else
                        .IsPromotion = "0"
                    End If
                    ' Every save resets the approval flag, so a changed discount has to be
                    ' approved again before customers can be assigned to it.
                    .Approved = 0
                    ret = DiscSeqObj.Save_Header(rHeader)

                    If ret = False Then
                        DiscSeqObj.ROLLBACK_TRANS()
                        Exit Function
                    End If
                    ' The stored steps are replaced rather than merged, so any step removed from
                    ' the grid is also gone from storage after the commit.
                    DiscSeqObj.Delete_Detail(txtDiscSeqNo.Text.Trim())

                    ' One detail record is reused for every row. Each field is reassigned before
                    ' Save_Detail, so no value carries over from the previous row.
                    Dim rDetail As New DiscSeqHeader.DETAIL_Row
                    Dim row As DataRow
                    'For Save Detail.
                    For Each row In dsDetail.Tables("DiscSeqDetail").Rows

                        rDetail.IsRecord = False
                        rDetail.DiscSeq = txtDiscSeqNo.Text.Trim()
                        ' The stored step number is the row's display SeqNo, not its grid Step
                        ' key. For example, grid rows with Steps 1 and 3 (SeqNo 1 and 2) are saved
                        ' as steps 1 and 2.
                        rDetail.Step = CV.Short(row.Item("SeqNo"))
                        ' The promotion flag comes from the header checkbox, not from the row's
                        ' own Promotion column.
                        If rHeader.IsPromotion = "1" Then
                            rDetail.Promotion = 1
                        Else
                            rDetail.Promotion = 0
                        End If
                        rDetail.BreakAmt = CV.Double(row.Item("BreakAmt"))
                        rDetail.BreakQty = CV.Double(row.Item("BreakQty"))
                        rDetail.DiscAmt = CV.Double(row.Item("DiscAmt"))
                        rDetail.DiscPer = CV.Double(row.Item("DiscPer"))
                        rDetail.FreeQty = CV.Integer(row.Item("FreeQty"))
                        rDetail.FreeItemCode = CV.String(row.Item("FreeItemCode"))  'ถ้าตัวสุดท้าย ไม่มีข้อมูลก็ยังถูลงไปอยู่
                        rDetail.FreeUnitCode = CV.String(row.Item("FreeUnitCode"))
                        rDetail.FreeUnitFactor = CV.Single(row.Item("FreeUnitFactor"))

                        ret = DiscSeqObj.Save_Detail(rDetail)

                        If ret = False Then
                            DiscSeqObj.ROLLBACK_TRANS()
                            Exit Function
                        End If
                    Next
                End With
            DiscSeqObj.COMMIT_TRANS()

            mField = "The data have been successfully saved."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Discount Maintain", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                ' When the header did not come from storage, the saved discount is appended to the
                ' list and becomes the selected index. Otherwise the existing entry is rewritten
                ' with the approval mark read back from storage.
                If rHeader.IsRecord = False Then
                    lvBillDiscNo.Items.Add("   : " + txtDiscSeqNo.Text.Trim() + " : " + txtDescription.Text)
                    SelectedRowIndex = lvBillDiscNo.Items.Count - 1
                Else
                    Dim approvedMark As String = IIf(DiscSeqObj.IsApproved(txtDiscSeqNo.Text), "A", "  ")
                    If SelectedRowIndex >= 0 Then
                        lvBillDiscNo.SetSelected(SelectedRowIndex, True)
                        lvBillDiscNo.Items(SelectedRowIndex) = approvedMark + " : " + txtDiscSeqNo.Text.Trim() + " : " + txtDescription.Text
                    End If
                End If

                ' Users with the Approve right see the Approve button unless the header is
                ' approved. Users without it get the form reset to a blank new discount.
                If rGroupPermission.Approved = RecordPermission.Allow Then
                    If rHeader.Approved = 1 Then   'Not showing Approved button.
                        btnApproved.Enabled = False
                        btnApproved.Visible = False
                    Else
                        btnApproved.Enabled = True
                        btnApproved.Visible = True
                    End If
                Else
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                    Call Create_NewDiscount()
            End If


            ' The return value and the flag are set only after the commit and the list update have
            ' both succeeded.
            Update_Discount = True
            IsCheckSave = False
        Catch ex As Exception
            ' An exception anywhere after BEGIN_TRANS rolls back the whole save, including a
            ' header that was already written.
            DiscSeqObj.ROLLBACK_TRANS()
            Update_Discount = False

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End With
    End Function

    ''' <summary>
    ''' Needs the Delete right and a discount loaded from the list (Tag set). Customer links, steps
    ''' and header are deleted in that order inside one transaction. After the commit the list entry
    ''' at SelectedRowIndex is removed and the form resets to a new discount.
    ''' </summary>
    Public Sub Delete_Discount()

        If (rGroupPermission.Deleted <> RecordPermission.Allow) Then
            LANRERO.Show_MSG_Permission()
            Exit Sub
        End If

        Dim mField As String

        ' Only lvBillDiscNo_DoubleClick sets the Tag, and Clear_Screen empties it, so a number
        ' typed by hand cannot be deleted.
        If txtDiscSeqNo.Tag = "" Then
            mField = "Please select the data you wantto delete."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Discount No.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        mField = "Do you want to delete the data?"
        ' Any answer other than No goes ahead with the delete.
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "DELETE FROM Discount", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.No Then

            DiscSeqObj.BEGIN_TRANS()

            Try
                CustObj.DeleteCustomer_BillDiscount(txtDiscSeqNo.Text)
                DiscSeqObj.Delete_Detail(txtDiscSeqNo.Text)
                DiscSeqObj.Delete_Header(txtDiscSeqNo.Text)
                DiscSeqObj.COMMIT_TRANS()

                mField = "The data have been successfully deleted."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Confirm Delete", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                lvBillDiscNo.Items.RemoveAt(SelectedRowIndex)
                Create_NewDiscount()
            Catch ex As Exception
                DiscSeqObj.ROLLBACK_TRANS()
                MessageBox.Show(ex.Message, "Delete_Discount", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Fills rHeader from storage and maps the codes onto controls: BreakBy "Q" gives index 0,
    ''' DiscFor "P" gives index 0, IsPromotion "1" checks the box, and a blank date becomes today.
    ''' The number and description come from the list entry instead. Setting the combos fires their
    ''' change handlers, which is why the caller clears IsCheckSave afterwards.
    ''' </summary>
    Private Sub Show_DiscountHeader(ByVal iSeqID As String)

        Try

            rHeader = Nothing
            DiscSeqObj.Get_Header(rHeader, iSeqID)

            With rHeader
                If .BreakBy.ToUpper = "Q" Then
                    cmbBreakBy.SelectedIndex = 0
                Else
                    cmbBreakBy.SelectedIndex = 1
                End If
                If .DiscFor.ToUpper = "P" Then
                    cmbDiscFor.SelectedIndex = 0
                Else
                    cmbDiscFor.SelectedIndex = 1
                End If

                If .IsPromotion.ToUpper() = "1" Then
                    chkIsPromo.Checked = True
                Else
                    chkIsPromo.Checked = False
                End If
                If .PromoStartDate.Trim() <> "" Then
                    dtpStartDate.Value = DataModule.RevertDateFormat(.PromoStartDate)
                Else
                    dtpStartDate.Value = Today.Date
                End If
                If .PromoEndDate.Trim() <> "" Then
                    dtpEndDate.Value = DataModule.RevertDateFormat(.PromoEndDate)
                Else
                    dtpEndDate.Value = Today.Date
                End If
                ' The stored priority is shown in the ordering button caption, for example
                ' "Ordering < 3 >".
                btnPromOrdering.Text = LanguageRM.Get_Language_ExactData("Ordering") + " < " + .Priority + " >"

                cmbDiscFor.Enabled = True

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_DiscountHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the steps for a discount into a new DataSet. Step is made the primary key so that
    ''' Rows.Find(_stepno) works in the add and remove handlers. The grid is then bound, and the
    ''' Approve button and edit boxes are set from the permission record and the header's approval
    ''' flag.
    ''' </summary>
    Private Sub Show_DiscountDetail(ByVal iSeqID As String)
        Try

            dsDetail = New DataSet
            Dim Index As Short
            DiscSeqObj.Select_Detail_forView(dsDetail, iSeqID)
            Dim myPrimaryKey(0) As System.Data.DataColumn
            myPrimaryKey(0) = dsDetail.Tables("DiscSeqDetail").Columns("Step")
            ' The key also makes the table reject a second row with the same Step.
            dsDetail.Tables("DiscSeqDetail").PrimaryKey = myPrimaryKey
            Index = 0

            Dim row As DataRow
            For Each row In dsDetail.Tables("DiscSeqDetail").Rows

                Dim iQty As Integer
                ' For rows with a unit factor above zero, the free quantity is shown in units and
                ' the rows are numbered 1, 2, 3 and so on. Rows with a factor of 0 keep the SeqNo
                ' from the query and are skipped in the count.
                If CV.Single(row("FreeUnitFactor")) > 0 Then
                    ' The \ operator gives an integer result. For example, FreeQty 25 with factor
                    ' 12 gives 2, so StringQty becomes "2" followed by two spaces and the unit
                    ' name.
                    iQty = CV.Integer(row("FreeQty")) \ CV.Single(row("FreeUnitFactor"))
                    row("StringQty") = CStr(iQty) + "  " + CV.String(row("UnitName"))

                    Index += 1
                    row("SeqNo") = Index
                End If
            Next

            dgDiscDetail.DataSource = dsDetail.Tables("DiscSeqDetail").DefaultView

            ' An empty table, which is what Clear_Screen produces, always hides Approve, so
            ' rHeader is only read when steps exist.
            If dsDetail.Tables("DiscSeqDetail").Rows.Count > 0 Then
                With rGroupPermission
                    If .Approved = RecordPermission.Allow Then
                        If rHeader.Approved = 1 Then   'Not showing Approved button.
                            btnApproved.Enabled = False
                            btnApproved.Visible = False
                        Else
                            btnApproved.Enabled = True
                            btnApproved.Visible = True
                        End If
                        gbDiscountHeader.Enabled = True
                        gbDiscountDetail.Enabled = True
                    Else
                        btnApproved.Enabled = False
                        btnApproved.Visible = False
                        If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                            gbDiscountHeader.Enabled = True
                            gbDiscountDetail.Enabled = True
                        Else
                            gbDiscountHeader.Enabled = False
                            gbDiscountDetail.Enabled = False
                        End If
                    End If
                End With
            Else
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_DiscountHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Looks up a product by code. If found, it writes ItemDesc into Description and returns True.
    ''' Otherwise it warns with the quoted code and returns False. Exceptions are shown and also
    ''' give False.
    ''' </summary>
    Private Function GetItemInfo(ByVal Code As String, ByRef Description As String) As Boolean

        GetItemInfo = False

        Dim DS As New DataSet
        Try
            ' Description is ByRef, so when a control property such as lbFreeItemDesc.Text is
            ' passed in, VB copies the new value back into that property after the call.
            DS = ProdObj.GetProductByItemCode(Code)

            If DS.Tables(0).Rows.Count > 0 Then
                With DS.Tables(0).Rows(0)
                    Description = CStr(.Item("ItemDesc"))
                End With
                GetItemInfo = True
            Else
                Dim mField As String = "Item not found."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField) + vbNewLine + CSQ(Code), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Offers to save when a number is entered or edits are pending. The Boolean result of
    ''' Update_Discount is converted to Short and not used further.
    ''' </summary>
    Private Sub SaveWarning()
        If txtDiscSeqNo.Text.Length > 0 Or IsCheckSave = True Then
            Dim mField As String = "Do you want to save the changes?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Dim ret As Short
                ret = CShort(Update_Discount())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control. Every key except Escape marks the form as having
    ''' unsaved changes.
    ''' </summary>
    Private Sub frmDiscMaintain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Keys.Enter and Keys.Escape have the same numeric values as the carriage-return and
        ' escape character codes, so the Asc comparison works.
        If Asc(e.KeyChar) = Keys.Enter Then
            SendKeys.Send("{TAB}")
        Else
            If Not Asc(e.KeyChar) = Keys.Escape Then
                IsCheckSave = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blank entry boxes get "0.00" so that later numeric conversions do not see empty text.
    ''' </summary>
    Private Sub ValidNumericInput()
        If txtBreakAmt.TextLength = 0 Then txtBreakAmt.Text = "0.00"
        If txtDiscAmt.TextLength = 0 Then txtDiscAmt.Text = "0.00"
        If txtDiscPer.TextLength = 0 Then txtDiscPer.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Fails only on a completely empty number. The caller has already rejected blank or all-space
    ''' numbers.
    ''' </summary>
    Private Function ValidDiscSeq() As Boolean
        If txtDiscSeqNo.TextLength = 0 Then
            Dim mField As String = "Please select discount no."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ValidDiscSeq = False
        Else
            ValidDiscSeq = True
        End If
    End Function
    ''' <summary>
    ''' Binds the units of an item to the combo, showing UnitName and returning UnitCode as the
    ''' value.
    ''' </summary>
    Private Sub LoadUnitToCombo(ByRef ComboObj As ComboBox, ByVal iItemCode As String)
        Dim MyDataSet As New DataSet
        MyDataSet = UnitItemObj.GetUnit(iItemCode)
        ComboObj.DataSource = MyDataSet.Tables(0)
        ComboObj.DisplayMember = "UnitName"
        ComboObj.ValueMember = "UnitCode"

    End Sub
    ''' <summary>
    ''' Converts a count of cases plus pieces into total pieces. For example, pack size 12 with "2"
    ''' cases and "15" pieces moves 12 pieces into a case (3 cases, 3 pieces) and returns 3*12+3 =
    ''' 39. A pack size of 0 returns 0, and blank text counts as 0. The result is a Short, so totals
    ''' above 32767 overflow.
    ''' </summary>
    Private Function StrUnitToShortUOM(ByVal PackSize As Short, ByVal strQtyCS As String, ByVal strQtyPC As String) As Short
        Dim ShortQtyCS As Short = 0
        Dim ShortQtyPC As Short = 0

        If PackSize = 0 Then
            StrUnitToShortUOM = 0
            Exit Function
        End If

        If strQtyCS.Length = 0 Then
            ShortQtyCS = 0
        Else
            ShortQtyCS = Convert.ToInt16(strQtyCS)
        End If

        If strQtyPC.Length = 0 Then
            ShortQtyPC = 0
        Else
            ShortQtyPC = Convert.ToInt16(strQtyPC)
        End If

        If ShortQtyPC >= PackSize Then
            ShortQtyCS = ShortQtyCS + (ShortQtyPC \ PackSize)
            ShortQtyPC = ShortQtyPC Mod PackSize
        End If

        StrUnitToShortUOM = (ShortQtyCS * PackSize) + ShortQtyPC
    End Function
    ''' <summary>
    ''' Binary search over grid rows 2 to Rows-2 of a TextMatrix-style grid that is sorted
    ''' ascending. It compares BreakQty with column 7 when breaking by "Q", and BreakAmt with column
    ''' 2 otherwise. Exactly 3 rows returns False at once. For example, with 6 rows it searches rows
    ''' 2 to 4 and checks row 3 first.
    ''' </summary>
    Private Function DuplicateStep(ByRef myGrid As Object, Optional ByVal BreakQty As Short = 0, Optional ByVal BreakAmt As Single = 0) As Object

        Dim MyLbound, mid, Ubound As Short
        MyLbound = 2
        With myGrid
            If .Rows = 3 Then
                DuplicateStep = False
                Exit Function
            Else
                Ubound = .Rows - 2
                Do While MyLbound <= Ubound
                    mid = (MyLbound + Ubound) \ 2
                    If Strings.Left(CStr(cmbBreakBy.SelectedItem), 1) = "Q" Then

                        If BreakQty = Convert.ToInt16(.TextMatrix(mid, 7)) Then
                            DuplicateStep = True
                            Exit Function
                        End If
                        If BreakQty < Convert.ToInt16(.TextMatrix(mid, 7)) Then
                            Ubound = mid - 1
                        Else
                            MyLbound = mid + 1
                        End If
                    Else

                        If BreakAmt = Convert.ToSingle(.TextMatrix(mid, 2)) Then
                            DuplicateStep = True
                            Exit Function
                        End If
                        If BreakAmt < Convert.ToSingle(.TextMatrix(mid, 2)) Then
                            Ubound = mid - 1
                        Else
                            MyLbound = mid + 1
                        End If
                    End If
                Loop
            End If
        End With
        DuplicateStep = False

    End Function
    ''' <summary>
    ''' Validates the entry boxes first: a number, a non-zero break amount, at least one of discount
    ''' amount, discount percent or free item, and a quantity whenever a free item is given. Then it
    ''' appends a new step, or, when _stepno names an existing row, overwrites that row's values.
    ''' </summary>
    Private Sub btnAddToStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddToStep.Click

        If txtDiscSeqNo.Text.Trim.Length = 0 Then
            Dim mField As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mField), "Discount No.", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtDiscSeqNo.Focus()
            Exit Sub
        End If

        Dim iRowIndex, iSeqNo As Integer
        If Val(txtBreakAmt.Text) = 0 Then
            Dim mField As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mField), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtBreakAmt.Focus()
            Exit Sub
        End If

        If Val(txtDiscAmt.Text) = 0 And Val(txtDiscPer.Text) = 0 And txtFreeItem.Text.Trim.Length = 0 Then
            Dim mField As String = "Please input Discount or Free Item Code."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Discount", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If txtFreeItem.Text.Trim.Length > 0 And Val(txtFreeItemQty.Text) = 0 Then
            Dim mField As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mField), "Free Qty", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtFreeItemQty.Focus()
            Exit Sub
        End If

        Try
            Dim dt As DataTable
            Dim crow As DataRow

            dt = dsDetail.Tables("DiscSeqDetail")
            ' A new step gets count + 1 for SeqNo, and a Step above every Step already in the
            ' table.
            iSeqNo = dt.Rows.Count + 1
            Dim iStep As Integer = iSeqNo
            ' For example, existing Steps 1, 2 and 5 give SeqNo 4 and a Step that starts at 4 and
            ' rises to 6 after the scan, so it never clashes with the primary key.
            For Each crow In dt.Rows
                If CV.Integer(crow.Item("Step")) >= iStep Then iStep = CV.Integer(crow.Item("Step")) + 1
            Next

            ' Find uses the Step primary key. When _stepno is 0 or matches no row, Find returns
            ' Nothing and IndexOf gives -1, so a new row is added.
            iRowIndex = dt.Rows.IndexOf(dt.Rows.Find(_stepno))
            If iRowIndex = -1 Then

                crow = dt.NewRow
                crow.Item("DiscSeq") = txtDiscSeqNo.Text
                crow.Item("SeqNo") = iSeqNo


                If chkIsPromo.Checked Then
                    crow.Item("Promotion") = 1
                Else
                    crow.Item("Promotion") = 0
                End If
                crow.Item("Step") = iStep
                crow.Item("BreakAmt") = CV.Double(txtBreakAmt.Text)
                ' Break quantity is always 0 here, because steps are entered by amount only.
                crow.Item("BreakQty") = 0
                crow.Item("DiscAmt") = CV.Double(txtDiscAmt.Text)
                crow.Item("DiscPer") = CV.Double(txtDiscPer.Text)
                If txtFreeItem.Text <> "" Then
                    crow.Item("FreeItemCode") = txtFreeItem.Text
                    crow.Item("FreeQty") = CV.Integer(txtFreeItemQty.Text)
                    crow.Item("FreeUnitCode") = ""
                    ' A free item row gets factor 1. When the discount is reloaded,
                    ' Show_DiscountDetail divides FreeQty by 1 and numbers the row. Rows without a
                    ' free item get factor 0 and are not renumbered there.
                    crow.Item("FreeUnitFactor") = 1
                    crow.Item("ItemDesc") = lbFreeItemDesc.Text
                    crow.Item("UnitName") = ""
                    crow.Item("StringQty") = txtFreeItemQty.Text
                Else
                    crow.Item("FreeItemCode") = ""
                    crow.Item("FreeQty") = 0
                    crow.Item("FreeUnitCode") = 0
                    crow.Item("FreeUnitFactor") = 0
                    crow.Item("ItemDesc") = ""
                    crow.Item("UnitName") = ""
                    crow.Item("StringQty") = ""
                End If

                dt.Rows.Add(crow)

            Else

                ' Editing keeps the row's Step, SeqNo and Promotion values and replaces only its
                ' amounts and free item fields.
                dt.Rows(iRowIndex).BeginEdit()
                dt.Rows(iRowIndex).Item("BreakAmt") = CV.Double(txtBreakAmt.Text)
                dt.Rows(iRowIndex).Item("BreakQty") = 0
                dt.Rows(iRowIndex).Item("DiscAmt") = CV.Double(txtDiscAmt.Text)
                dt.Rows(iRowIndex).Item("DiscPer") = CV.Double(txtDiscPer.Text)
                If txtFreeItem.Text <> "" Then
                    dt.Rows(iRowIndex).Item("FreeItemCode") = txtFreeItem.Text
                    dt.Rows(iRowIndex).Item("FreeQty") = CV.Integer(txtFreeItemQty.Text)
                    dt.Rows(iRowIndex).Item("FreeUnitCode") = ""
                    dt.Rows(iRowIndex).Item("FreeUnitFactor") = 1
                    dt.Rows(iRowIndex).Item("ItemDesc") = lbFreeItemDesc.Text
                    dt.Rows(iRowIndex).Item("UnitName") = ""
                    dt.Rows(iRowIndex).Item("StringQty") = txtFreeItemQty.Text
                Else
                    dt.Rows(iRowIndex).Item("FreeItemCode") = ""
                    dt.Rows(iRowIndex).Item("FreeQty") = 0
                    dt.Rows(iRowIndex).Item("FreeUnitCode") = 0
                    dt.Rows(iRowIndex).Item("FreeUnitFactor") = 0
                    dt.Rows(iRowIndex).Item("ItemDesc") = ""
                    dt.Rows(iRowIndex).Item("UnitName") = ""
                    dt.Rows(iRowIndex).Item("StringQty") = ""
                End If


                dt.Rows(iRowIndex).EndEdit()

            End If
            ' Marks the rows unchanged. Update_Discount writes every row whatever its state, so
            ' nothing is lost by this.
            dt.AcceptChanges()
            dt = Nothing

            ' Returns to add mode so the next click appends a step instead of editing the same row
            ' again.
            _stepno = 0
            InitNumericInput()
            txtBreakAmt.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the text before " -" as the code. For an item whose text starts with "Q -", InStr
    ''' gives 2 and the first character is "Q". That choice zeroes the break amount and locks the
    ''' box.
    ''' </summary>
    Private Sub cmbBreakBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBreakBy.SelectedIndexChanged
        Dim s, i As Short
        s = InStr(CStr(cmbBreakBy.SelectedItem), " -", CompareMethod.Text)
        i = s - 1
        If Strings.Left(CStr(cmbBreakBy.SelectedItem), i) = "Q" Then
            txtBreakAmt.Text = "0.0000"
            txtBreakAmt.Enabled = False
        Else
            txtBreakAmt.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Index -1 comes from Clear_Screen and is ignored. Otherwise a number is required first. Code
    ''' "P" enables the percent box and disables the amount box; any other code does the reverse.
    ''' Any choice enables the customer button and marks the form as changed.
    ''' </summary>
    Private Sub cmbDiscFor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDiscFor.SelectedIndexChanged

        If cmbDiscFor.SelectedIndex = -1 Then Exit Sub

        If txtDiscSeqNo.Text.Length = 0 Then
            Dim mField As String = "Please select discount no."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Bill Discount", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtDiscSeqNo.Focus()
            Exit Sub
        End If

        Dim s, i As Short
        s = InStr(CStr(cmbDiscFor.SelectedItem), " -", CompareMethod.Text)
        i = s - 1
        If Strings.Left(CStr(cmbDiscFor.SelectedItem), i) = "P" Then
            txtDiscPer.Enabled = True
            txtDiscAmt.Enabled = False
        Else
            txtDiscPer.Enabled = False
            txtDiscAmt.Enabled = True
        End If
        If (cmbDiscFor.SelectedItem) <> "" Then
            Button_SelectCust.Enabled = True
        Else
            Button_SelectCust.Enabled = False
        End If

        IsCheckSave = True

    End Sub
    ''' <summary>
    ''' Works on a TextMatrix-style grid. Nothing happens when the grid has only 2 rows or the
    ''' current row is the last one. After the removal, the number in column 0 of each row from the
    ''' removed position to Rows-2 drops by one, and the final row is left as it is.
    ''' </summary>
    Private Sub RemoveStep(ByRef myGrid As Object)
        Dim crow, I, X As Short

        With myGrid
            crow = .Row

            If (.Rows = 2 OrElse crow = ((.Rows) - 1)) Then Exit Sub
            .RemoveItem(crow)
            For I = crow To (.Rows - 2)
                X = CShort(Convert.ToInt16(.TextMatrix(I, 0)) - 1)
                .TextMatrix(I, 0) = X.ToString
            Next I
        End With

    End Sub
    ''' <summary>
    ''' Removes the table row whose Step equals _stepno. When no row is picked (0) or nothing
    ''' matches, a not-found message appears. After the removal, SeqNo is renumbered 1 to n in table
    ''' order while Step values stay. For example, removing Step 2 from Steps 1, 2, 3 leaves Steps 1
    ''' and 3 with SeqNo 1 and 2.
    ''' </summary>
    Private Sub btnRemoveStep_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemoveStep.Click
        Dim iRowIndex As Integer
        Dim iSeqNo As Short
        iSeqNo = 0

        Dim mField As String

        Try
            Dim dt As DataTable
            dt = dsDetail.Tables("DiscSeqDetail")
            iRowIndex = dt.Rows.IndexOf(dt.Rows.Find(_stepno))

            If iRowIndex = -1 Then

                mField = "The item data are not found."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub

            End If

            dt.Rows.RemoveAt(iRowIndex)
            dt.AcceptChanges()
            dt = Nothing

            Dim row As DataRow
            For Each row In dsDetail.Tables("DiscSeqDetail").Rows
                iSeqNo += 1
                row("SeqNo") = iSeqNo
            Next

            _stepno = 0
            InitNumericInput()
            txtBreakAmt.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnRemoveStep", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Shared by the three amount boxes. While no discount number is entered, each keystroke is
    ''' swallowed and focus goes back to the number box.
    ''' </summary>
    Private Sub txtBreakAmt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBreakAmt.KeyPress, txtDiscAmt.KeyPress, txtDiscPer.KeyPress
        If txtDiscSeqNo.Text.Trim.Length = 0 Then
            Dim mField As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mField), "Discount No.", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtDiscSeqNo.Focus()
            e.Handled = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' A blank box becomes zero, and every value is reformatted to four decimals without a
    ''' thousands separator, so "12.5" becomes "12.5000".
    ''' </summary>
    Private Sub txtBreakAmt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBreakAmt.Leave
        If txtBreakAmt.TextLength = 0 Then txtBreakAmt.Text = "0.0000"
        txtBreakAmt.Text = Format(CV.Double(txtBreakAmt.Text), "###0.0000")
    End Sub

    Private Sub txtDiscAmt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscAmt.Leave
        If txtDiscAmt.TextLength = 0 Then txtDiscAmt.Text = "0.0000"
        txtDiscAmt.Text = Format(CV.Double(txtDiscAmt.Text), "###0.0000")
    End Sub

    Private Sub txtDiscPer_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscPer.Leave
        If txtDiscPer.TextLength = 0 Then txtDiscPer.Text = "0.0000"
        txtDiscPer.Text = Format(CV.Double(txtDiscPer.Text), "###0.0000")
    End Sub

    ''' <summary>
    ''' The free item is a promotion group code. The lookup dialog supplies the code, and the
    ''' description is read through PromObj.GetPromGroupDesc. Cancelling returns focus to the code
    ''' box and leaves it unchanged.
    ''' </summary>
    Private Sub btnLookupFreeITem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupFreeITem.Click
        Try
            Dim fLookupItem As New frmLookupGroup()
            If fLookupItem.ShowDialog() = DialogResult.OK Then
                txtFreeItem.Text = fLookupItem.GroupCode
                lbFreeItemDesc.Text = PromObj.GetPromGroupDesc(txtFreeItem.Text)
                txtFreeItemQty.Focus()
            Else
                txtFreeItem.Focus()
            End If
            fLookupItem.Dispose()
            fLookupItem.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnFreeGroupLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtFreeItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFreeItem.KeyDown
        ' F2 opens the same lookup as the button.
        If e.KeyCode = Keys.F2 Then
            btnLookupFreeITem_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub txtFreeItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreeItem.KeyPress
        ' Enter checks the typed code against the product table through GetItemInfo, and the found
        ' description lands in the label through the ByRef copy-back. An unknown code is selected
        ' again so it can be retyped. An empty box clears the label.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            If txtFreeItem.TextLength > 0 Then
                If Not GetItemInfo(txtFreeItem.Text, lbFreeItemDesc.Text) Then
                    txtFreeItem.Focus()
                    txtFreeItem.SelectAll()
                End If
            Else
                lbFreeItemDesc.Text = ""
            End If
        End If
    End Sub

    Private Sub txtCustNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Needs the Approve right and a number. After confirmation it approves through DiscSeqObj. On
    ''' success it rewrites the list entry with the mark read back from storage and hides the
    ''' button. When Approved_Discount returns False, nothing further happens.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        If rGroupPermission.Approved <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Sub
        End If

        Dim mField As String

        If txtDiscSeqNo.Text.Trim() = "" Then
            mField = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mField), "Discount No.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtDiscSeqNo.Focus()
            Exit Sub
        End If

        Try
            mField = "Do you want to approve the data?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then Exit Sub

            If DiscSeqObj.Approved_Discount(txtDiscSeqNo.Text) = True Then
                mField = "Tha data have been successfully approved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Dim approvedMark As String = IIf(DiscSeqObj.IsApproved(txtDiscSeqNo.Text), "A", "  ")
                If SelectedRowIndex >= 0 Then
                    lvBillDiscNo.SetSelected(SelectedRowIndex, True)
                    lvBillDiscNo.Items(SelectedRowIndex) = approvedMark + " : " + txtDiscSeqNo.Text.Trim() + " : " + txtDescription.Text
                End If

                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub dgDiscDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDiscDetail.CellContentClick

    End Sub

    Private Sub dgDiscDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDiscDetail.Click

    End Sub

    ''' <summary>
    ''' Copies the current grid row into the entry boxes and puts its Step into _stepno. This
    ''' switches btnAddToStep to editing that row and lets btnRemoveStep remove it. An empty grid or
    ''' any error returns to add mode with blank boxes.
    ''' </summary>
    Private Sub dgDiscDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDiscDetail.DoubleClick
        Try
            With dgDiscDetail
                If .RowCount > 0 Then
                    _stepno = CType(.Item(ColStep.Name, .CurrentRow.Index).Value, Short)
                    ' The break amount is shown with a thousands separator here. Leaving the box
                    ' reformats it without one.
                    txtBreakAmt.Text = CV.Double(.Item(ColBreakAmt.Name, .CurrentRow.Index).Value).ToString("#,##0.0000")
                    txtDiscPer.Text = CV.Double(.Item(ColDiscPer.Name, .CurrentRow.Index).Value).ToString("##0.0000")
                    txtDiscAmt.Text = CV.Double(.Item(ColDiscAmt.Name, .CurrentRow.Index).Value).ToString("##0.0000")

                    txtFreeItemQty.Text = CStr(CV.Integer(.Item(ColFreeQty.Name, .CurrentRow.Index).Value))
                    txtFreeItem.Text = CV.String(.Item(ColFreeItem.Name, .CurrentRow.Index).Value)
                    lbFreeItemDesc.Text = CV.String(.Item(ColFreeItemDesc.Name, .CurrentRow.Index).Value)
                Else
                    _stepno = 0
                    Call InitNumericInput()
                End If

            End With
        Catch ex As Exception
            _stepno = 0
            Call InitNumericInput()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every change, including the Leave reformat. At 100 or more it warns and refocuses
    ''' the box but leaves the text as typed, so typing "100" warns after the third digit.
    ''' </summary>
    Private Sub txtDiscPer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscPer.TextChanged
        Dim txtBox As System.Windows.Forms.TextBox
        Dim mField As String

        txtBox = CType(sender, TextBox)

        If CV.Double(txtBox.Text) >= 100.0 Then
            mField = "The percent discount must be less than 100%"
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtBox.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Opens the group entry form in new mode. On OK, the created group code and its description
    ''' become the free item.
    ''' </summary>
    Private Sub btnNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewGroup.Click
        Try
            Dim f As New frmEntryGroup
            f.NewRow = True
            f.GroupCode = ""

            If f.ShowDialog() = DialogResult.OK Then
                txtFreeItem.Text = f.GroupCode
                lbFreeItemDesc.Text = PromObj.GetPromGroupDesc(txtFreeItem.Text)
            End If

            f.Dispose()
            f.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnNewGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the group entry form for the current free item code. On OK, the code and description
    ''' are read back, since the dialog may return a different code.
    ''' </summary>
    Private Sub btnEditGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditGroup.Click
        Try
            Dim f As New frmEntryGroup
            f.NewRow = False
            f.GroupCode = txtFreeItem.Text

            If f.ShowDialog() = DialogResult.OK Then
                txtFreeItem.Text = f.GroupCode
                lbFreeItemDesc.Text = PromObj.GetPromGroupDesc(txtFreeItem.Text)
            End If

            f.Dispose()
            f.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEditGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the chosen discount. When edits are pending and the exit-message setting is on, the
    ''' user can save first, and a failed save cancels the switch, while No discards the edits. The
    ''' number and description come from the list text, and the header and steps from storage.
    ''' </summary>
    Private Sub lvBillDiscNo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvBillDiscNo.DoubleClick
        Dim mField As String
        If lvBillDiscNo.SelectedItems.Count = 0 Then
            IsCheckSave = False
            Exit Sub
        End If

        If (mDeclaration.Use_Exit_Message_Approved = True And IsCheckSave = True) Then
            Dim rValue As DialogResult
            mField = "Do you want to save the changes?"
            rValue = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If rValue = DialogResult.Yes Then
                If Update_Discount() = False Then
                    Exit Sub
                End If
            End If
        End If


        Call Clear_Screen()

        SelectedRowIndex = lvBillDiscNo.SelectedIndex
        ' The split is limited to 3 parts, so a description containing " : " stays whole. For
        ' example, "A : X1 : a : b" gives "A", "X1" and "a : b". Entries that do not split into
        ' three parts leave both boxes blank.
        Dim str As String() = Strings.Split(lvBillDiscNo.SelectedItems(0).ToString, " : ", 3)
        txtDiscSeqNo.Tag = lvBillDiscNo.SelectedItems(0)
        If str.Length = 3 Then
            txtDiscSeqNo.Text = str(1)
            txtDescription.Text = str(2)
        End If

        Call Show_DiscountHeader(txtDiscSeqNo.Text)
        Call Show_DiscountDetail(txtDiscSeqNo.Text)

        ' Once a discount has steps, its discount target is locked, so amount-based and
        ' percent-based steps cannot be mixed by changing it.
        If dgDiscDetail.Rows.Count > 0 Then
            cmbDiscFor.Enabled = False
        Else
            cmbDiscFor.Enabled = True
        End If

        ' The number becomes read-only because it is the key used for saving, deleting, approving
        ' and ordering. The flag is cleared because the header load fired change handlers that set
        ' it.
        txtDiscSeqNo.Enabled = False
        IsCheckSave = False

    End Sub

    Private Sub lvBillDiscNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvBillDiscNo.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' FindString does a case-insensitive prefix match and returns -1 when nothing matches. Both
    ''' indices equal only when neither form matches, because the two prefixes differ in their first
    ''' character. When both match, the earlier entry is selected; when only one matches, the larger
    ''' index is the match. For example, -1 and 4 selects entry 4.
    ''' </summary>
    Private Sub txtSearchDiscSeqNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchDiscSeqNo.TextChanged
        Try

            Dim num As Integer = lvBillDiscNo.FindString("   : " + txtSearchDiscSeqNo.Text)
            Dim num1 As Integer = lvBillDiscNo.FindString("A : " + txtSearchDiscSeqNo.Text)

            If num = num1 Then Exit Sub
            If num >= 0 And num1 >= 0 Then
                If num > num1 Then
                    lvBillDiscNo.SetSelected(num1, True)
                Else
                    lvBillDiscNo.SetSelected(num, True)
                End If
            Else
                If (num > num1) Then
                    lvBillDiscNo.SetSelected(num, True)
                Else
                    lvBillDiscNo.SetSelected(num1, True)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "txtSearchDiscSeqNo_TextChanged")

        End Try
    End Sub

    ''' <summary>
    ''' Customers can be assigned only to a discount that is both stored and approved. The selection
    ''' dialog is opened with the "BLL" type, the number and the description.
    ''' </summary>
    Private Sub Button_SelectCust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SelectCust.Click
        Dim mField As String
        If txtDiscSeqNo.Text = "" Then
            mField = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(mField), "PromNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtDiscSeqNo.Focus()
            Exit Sub
        End If

        If DiscSeqObj.IsExistBillDiscount(txtDiscSeqNo.Text) = False Then
            mField = "The data need to be saved before selecting the customer."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Save Data", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If DiscSeqObj.IsApproved(txtDiscSeqNo.Text) = False Then
            mField = "The data need to be approved before selecting the customer."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Save Data", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try

            Dim fSelectItem As New frmSelectAttribute() With {.PromType = "BLL", .PromNo = txtDiscSeqNo.Text, .Description = txtDescription.Text}
            fSelectItem.ShowDialog()
            fSelectItem.Dispose()
            fSelectItem.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAttribute", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Both the priority control and the date pickers mark the form as changed. This is why
    ''' Create_NewDiscount clears the flag after setting the dates.
    ''' </summary>
    Private Sub NumericPriority_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericPriority.ValueChanged
        IsCheckSave = True
    End Sub

    Private Sub dtpStartDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStartDate.ValueChanged, dtpEndDate.ValueChanged
        IsCheckSave = True
    End Sub

    ''' <summary>
    ''' Goes ahead when the list has at least one entry. It opens the ordering dialog for "BLL" and
    ''' the current number, then writes the priority returned by Refresh_Ordering_BLL into the
    ''' button caption.
    ''' </summary>
    Private Sub btnPromOrdering_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPromOrdering.Click
        Dim mField As String

        If lvBillDiscNo.Items.Count = 0 Then
            mField = "They are should have at least 2 items for ordering step."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(mField), "Bill Discount No.", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try

            Dim f As New frmPromotionOrdering() With {.PromType = "BLL", .PromNo = txtDiscSeqNo.Text}
            f.ShowDialog()
            f.Dispose()
            f.Close()
            Dim num As Integer = PromObj.Refresh_Ordering_BLL("BLL", txtDiscSeqNo.Text)
            btnPromOrdering.Text = LanguageRM.Get_Language_ExactData("Ordering") + " < " + CStr(num) + " >"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnPromOrdering", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
