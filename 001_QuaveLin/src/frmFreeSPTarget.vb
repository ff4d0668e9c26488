''' <summary>
''' Edits one target: a header, a product list and a salesman list, stored through FreeSPTargetObj.
''' Loading a target runs Show_FreeSPTarget first, then Show_FreeSPTargetProduct and
''' Show_FreeSPTargetSales, because the two list loaders take the target code from
''' txtPromTargetCode, which the header load fills. Both lists live in DataSets bound to the grids,
''' and they are only written to the database when Update_FreeSPTarget runs. That save runs in one
''' transaction: it writes the header, then deletes and reinserts the detail rows and the
''' salesman-by-item sales rows. Grid clicks cache the selected row in private fields that the Edit,
''' Delete and View buttons read. IsModified tracks unsaved edits for the prompt shown on closing.
''' </summary>
Public Class frmFreeSPTarget
    Private _GroupID As String
    Private _TaskID As String
    ''' <summary>
    ''' Key passed to Get_Header, and it decides what the Show methods load; Create_NewTarget sets
    ''' it to empty and btnLookupTarget sets it to the chosen code.
    ''' </summary>
    Private _promtargetcode As String = ""
    Private GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Filled once in Load; btnApproved_Click and Cancel_FreeSPTarget check it again at the time of
    ''' the action, not only through button enabling.
    ''' </summary>
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    Private FreeSPTargetObj As New FreeSPTarget
    Private PromObj As New Promotion
    Private ProductObj As New Product
    Private UnitBO_Obj As New UnitBO
    Private EmployeeObj As New Employee
    Private SalesObj As New Sales

    Friend NewDocument As Boolean
    ''' <summary>
    ''' The header as last loaded. Update_FreeSPTarget checks its TargetStatus and then saves this
    ''' same structure, so any header field that Update does not assign keeps the value Get_Header
    ''' returned.
    ''' </summary>
    Private HeaderRec As New FreeSPTarget.HEADER

    ''' <summary>
    ''' Holds table "PromTargetDetail", keyed on ItemCode once Show_FreeSPTargetProduct has run.
    ''' </summary>
    Private dsProduct As New DataSet
    ''' <summary>
    ''' Holds table "PromTargetSales", keyed on SalesNo once Show_FreeSPTargetSales has run.
    ''' </summary>
    Private dsSales As New DataSet

    ''' <summary>
    ''' Set by keystrokes, lookups, grid and date edits; cleared only after a load or a successful
    ''' save.
    ''' </summary>
    Private IsModified As Boolean

    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property
    ''' <summary>
    ''' Whatever the caller sets here is replaced in Load by the task id parsed from the form title,
    ''' before permissions are read.
    ''' </summary>
    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property
    Friend WriteOnly Property PromTargetCode() As String
        Set(ByVal Value As String)
            _promtargetcode = Value
        End Set
    End Property

    ''' <summary>
    ''' Prompts only when exit confirmation is on and there are unsaved edits. Cancel keeps the form
    ''' open, No closes and discards, and Yes tries to save.
    ''' </summary>
    Private Sub frmFreeSPTarget_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Use_Exit_Message_Approved And IsModified Then
            Dim msgResult As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If msgResult = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            Else
                If msgResult = Windows.Forms.DialogResult.Yes Then
                    Me.Update_FreeSPTarget()
                    ' Update_FreeSPTarget clears IsModified only on its success path, so a true
                    ' value here means validation or the save failed and the form must stay open.
                    If IsModified Then
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter is turned into Tab so it moves focus to the next field. F2 is only marked handled
    ''' here; the target code box opens its own lookup on F2.
    ''' </summary>
    Private Sub frmPromTarget_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    e.Handled = True
                    SendKeys.Send("{TAB}")
                Case Keys.F2
                    e.Handled = True
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmFreeSPTarget_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Any typed character other than Enter (13) or Escape (27) counts as an edit.
        If (Asc(e.KeyChar) <> Keys.Enter AndAlso Asc(e.KeyChar) <> Keys.Escape) Then IsModified = True
    End Sub
    Private Sub frmFreeSPTarget_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        LanguageRM.Set_Language(Me)

        ' Starts on a blank new target, so the permission setup below runs against an empty
        ' document.
        Create_NewTarget()

        'LOG-----------------------
        Dim arrTaskID() As String = Me.Text.Split(".")
        With LANRERO.CurrentTask
            .MainMenu = arrTaskID(0).Substring(0, 1)
            .TaskID = arrTaskID(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        ' Add is enabled when either Created or Modified is allowed, Edit only when Modified is
        ' allowed, and Delete only when Deleted is allowed.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            If .Created = RecordPermission.Allow Then
                btnAddTarget.Enabled = True
            Else
                btnAddTarget.Enabled = False
            End If
            If .Modified = RecordPermission.Allow Then
                btnAddTarget.Enabled = True
                btnEditTarget.Enabled = True
            Else
                btnAddTarget.Enabled = (.Created = RecordPermission.Allow)
                btnEditTarget.Enabled = False
            End If
            If .Deleted = RecordPermission.Allow Then
                btnDeleteTarget.Enabled = True
            Else
                btnDeleteTarget.Enabled = False
            End If
        End With

        ' Filling the date pickers and checkbox during Create_NewTarget fires their change
        ' handlers, which set IsModified; this resets it.
        IsModified = False
        Cursor.Current = Cursors.Default
    End Sub
#Region "Create_NewTarget"
    Friend Sub Create_NewTarget()
        Try
            ' Clears the controls through DataModule, passing the "lb*" pattern; the fields reset
            ' below are then set explicitly.
            DataModule.ClearDataInForm(Me, "lb*")

            _promtargetcode = ""
            NewDocument = True
            ' lblSeq shows the sequence number that the next item added will receive.
            lblSeq.Text = "1"

            ' The header load must come first, because the product and sales loads read
            ' txtPromTargetCode.Text, which it sets.
            Show_FreeSPTarget()
            Show_FreeSPTargetProduct()
            Show_FreeSPTargetSales()

            txtPromTargetCode.Focus()
            ' Cleared last, after the reloads above have triggered the change handlers.
            IsModified = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create_NewTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
    Private Sub Show_FreeSPTarget()
        Try
            HeaderRec = New FreeSPTarget.HEADER
            ' With an empty code this returns whatever Get_Header yields for a new document, and
            ' the controls are filled from that.
            HeaderRec = FreeSPTargetObj.Get_Header(_promtargetcode)

            With HeaderRec
                txtPromTargetCode.Text = .TargetCode
                txtPromTargetDesc.Text = .TargetDesc
                dtStartDate.Value = CV.DateStringEN(.StartDate)
                dtEndDate.Value = CV.DateStringEN(.EndDate)
                ' Alway maps 1 to checked and anything else to unchecked; Update writes it back as
                ' 1 or 0.
                If .Alway = 1 Then
                    chbAlway.Checked = True
                Else
                    chbAlway.Checked = False
                End If

                ' A non-empty code means an existing target. Its code box is locked, and Approve
                ' is offered only while Approved is not 1. A new target keeps the code editable
                ' and hides Approve.
                If txtPromTargetCode.Text <> "" Then
                    ' In this single-line If, both statements after Then run when approved, and
                    ' both statements after Else run otherwise.
                    If .Approved = 1 Then btnApproved.Enabled = False : btnApproved.Visible = False Else btnApproved.Enabled = True : btnApproved.Visible = True
                    txtPromTargetCode.Enabled = False
                Else
                    btnApproved.Enabled = False : btnApproved.Visible = False
                    txtPromTargetCode.Enabled = True
                End If

                txtRefCode.Text = .RefCode
                lblAccName.Text = EmployeeObj.Get_EmployeeName(txtRefCode.Text)

                txtNote.Text = .Note
                txtTargetAmt.Text = .TargetAmt.ToString("#,##0.00")
                txtActualAmt.Text = .ActualAmt.ToString("#,##0.00")
                ' Balance is target minus actual; for example 1500 and 400 show "1,100.00".
                ' txtTargetAmt_TextChanged keeps it current while the user types.
                txtBalanceAmt.Text = (.TargetAmt - .ActualAmt).ToString("#,##0.00")

                ' Only the budget description is looked up here; the account, sub-account and
                ' cost-center codes come from the stored header, not from the budget.
                txtBudgetCode.Text = .BudgetCode : lblBudgetDesc.Text = PromObj.Get_BudgetDesc(txtBudgetCode.Text)
                lblAccCode.Text = .AccountCode
                lblSubAccCode.Text = .SubAccountCode
                lblCostCenterCode.Text = .CostCenterCode

                ' Only "N" and "C" are recognised, without regard to case; any other status leaves
                ' the label's previous text.
                Select Case .TargetStatus.ToUpper()
                    Case "N"
                        lblDocStatus.Text = "N - Normal"
                    Case "C"
                        lblDocStatus.Text = "C - Cancel"
                End Select

                ' The stamp shown here is what Update and Cancel pass to Exist_Last_Modified, to
                ' refuse writing if another machine changed the target after it was loaded.
                lblLastModified.Text = FreeSPTargetObj.Get_Last_Modified(.TargetCode)
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_FreeSPTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#Region "Set_Product"
    Private Sub Show_FreeSPTargetProduct()
        Try
            dsProduct = New DataSet
            FreeSPTargetObj.Select_TargetDetail_View(dsProduct, txtPromTargetCode.Text)
            '--primarykey have to table have one record.--
            Dim pk(0) As DataColumn
            pk(0) = dsProduct.Tables("PromTargetDetail").Columns("ItemCode")
            dsProduct.Tables("PromTargetDetail").PrimaryKey = pk
            Dim SeqNo As Int16 = 0
            Dim str As String = ""
            ' Numbers the rows 1..n in table order and builds QtyDisplay from each item's
            ' ActualQty. SeqNo is Int16, so more than 32767 rows would overflow.
            For Each dRow As DataRow In dsProduct.Tables("PromTargetDetail").Rows
                SeqNo += 1
                dRow.Item("SeqNo") = SeqNo
                LANRERO.Show_StringQty(str, CV.String(dRow.Item("ItemCode")), CV.Integer(dRow.Item("ActualQty")))
                dRow.Item("QtyDisplay") = str
            Next
            '--bind to form.--
            dgProduct.DataSource = dsProduct.Tables("PromTargetDetail").DefaultView

            ' For example, three loaded items make the next sequence "4".
            lblSeq.Text = (dgProduct.RowCount + 1).ToString("##0")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_FreeSPTargetProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Show_Sales"
    Private Sub Show_FreeSPTargetSales()
        Try
            dsSales = New DataSet
            FreeSPTargetObj.Select_TargetSales_View(dsSales, txtPromTargetCode.Text)
            '--primarykey have to table have one record.--
            Dim pk(0) As DataColumn
            ' Keyed on SalesNo so that each salesman appears at most once.
            pk(0) = dsSales.Tables("PromTargetSales").Columns("SalesNo")
            dsSales.Tables("PromTargetSales").PrimaryKey = pk
            Dim SeqNo As Int16 = 0
            ' Numbers the rows 1..n in table order; the stored order is not otherwise used.
            For Each dRow As DataRow In dsSales.Tables("PromTargetSales").Rows
                SeqNo += 1
                dRow.Item("SeqNo") = SeqNo
            Next
            '--bind to form.--
            dgSales.DataSource = dsSales.Tables("PromTargetSales").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_FreeSPTargetSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub btnLookupTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupTarget.Click
        Try
            Dim frm As New frmLookupFreeSPTarget
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Loads the chosen target in place of the current one, with no unsaved-changes
                ' prompt; IsModified is left as it was.
                _promtargetcode = frm.TargetCode
                lblSeq.Text = "1"
                Show_FreeSPTarget()
                Show_FreeSPTargetProduct()
                Show_FreeSPTargetSales()
                txtItemCode.Focus()
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnLookupEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupEmp.Click
        Try
            Dim PositionLevel As Int16 = -1
            Dim frm As New frmSelectEmployee
            ' Passes a position level of -1 and sets the dialog's caption text.
            frm.PositionLevel = PositionLevel : frm.xpcFormName.Text = "ผู้ดูแลงบ"
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtRefCode.Text = frm.EmployeeCode
                ' A blank selection keeps the previous name label, but the code box is still
                ' overwritten.
                If txtRefCode.Text.Trim <> "" Then
                    lblAccName.Text = EmployeeObj.Get_EmployeeName(txtRefCode.Text)
                End If
                IsModified = True
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupEmp", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnLookupProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupProduct.Click
        Try
            Dim frm As New frmLookupProductChecked
            frm.Use_Filter_ClassCategory = True
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' When several items are picked, they are all merged into the grid. When one item
                ' is picked in add mode (_Edit_ItemCode empty), it is merged the same way. In edit
                ' mode, the code currently in txtItemCode is compared and re-read instead; the
                ' lookup's selection is not copied into the box here.
                If frm.Count_Itemcode > 1 Then
                    'In case of multiple selected ItemCode.
                    Add_Multiple_ItemCode(frm.Selected_ItemCode)
                ElseIf frm.Count_Itemcode = 1 Then
                    'In case of 1 selected ItemCode.
                    If _Edit_ItemCode = "" Then 'Add
                        Add_Multiple_ItemCode(frm.Selected_ItemCode)
                    Else 'Edit
                        If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                            ' The code in the box is no longer the item being edited, so it is
                            ' given the next free sequence, as a new item would be.
                            lblSeq.Text = Convert.ToString(dgProduct.Rows.Count + 1)
                            GetProductRecord(txtItemCode.Text)
                        End If
                    End If
                End If
                ' Set on any OK, even if no item was selected.
                IsModified = True
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
            txtItemCode.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' lblItemDesc is filled only for an existing item whose IsCancel is "0"; btnAddTarget refuses
    ''' a blank description, so only such items can be added by hand. The return value is IsRecord,
    ''' so a cancelled item returns True even though its description is cleared.
    ''' </summary>
    Private Function GetProductRecord(ByVal iItemCode As String) As Boolean
        Dim pd As New Product.ProductType
        Try
            pd = ProductObj.GetProduct(iItemCode)
            If pd.IsRecord Then
                If pd.IsCancel = "0" Then
                    lblItemDesc.Text = pd.ItemDesc
                Else
                    lblItemDesc.Text = ""
                    MessageBox.Show("This ItemCode is not valid or it was holding!!!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                lblItemDesc.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetProductRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' If GetProduct threw, this returns IsRecord of the freshly created ProductType.
        Return pd.IsRecord
    End Function
    Private Sub btnAddTarget_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddTarget.Click
        ' A blank description means GetProductRecord did not accept the code.
        If txtItemCode.Text.Trim = "" OrElse lblItemDesc.Text.Trim = "" Then
            MessageBox.Show("Invalid item.", "ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            Dim iSeqNo As Integer = CV.Integer(lblSeq.Text)
            With dsProduct.Tables("PromTargetDetail")
                ' Find returns Nothing for an absent key, and IndexOf(Nothing) gives -1, which
                ' selects the insert branch.
                Dim iIndex As Integer = .Rows.IndexOf(.Rows.Find(txtItemCode.Text.Trim))
                If iIndex = -1 Then
                    Dim dr As DataRow
                    dr = .NewRow
                    dr.Item("SeqNo") = iSeqNo
                    dr.Item("ItemCode") = txtItemCode.Text.Trim
                    dr.Item("ItemDesc") = lblItemDesc.Text.Trim
                    dr.Item("TargetAmt") = 0
                    dr.Item("ActualAmt") = 0
                    .Rows.Add(dr)
                Else
                    .Rows(iIndex).BeginEdit()
                    .Rows(iIndex).Item("SeqNo") = iSeqNo
                    .Rows(iIndex).Item("ItemCode") = txtItemCode.Text.Trim
                    .Rows(iIndex).Item("ItemDesc") = lblItemDesc.Text.Trim
                    .Rows(iIndex).Item("TargetAmt") = 0
                    .Rows(iIndex).EndEdit()
                End If
                ' This only sets the row state in memory. Update_FreeSPTarget later saves every
                ' row regardless of its state.
                .AcceptChanges()
            End With

            txtItemCode.Text = "" : lblItemDesc.Text = "" : _Edit_ItemCode = ""
            ' Leaving edit mode: _Edit_ItemCode was cleared above, and the next sequence is the
            ' row count plus one.
            lblSeq.Text = (dgProduct.Rows.Count + 1).ToString("##0")
            txtItemCode.Focus()
            IsModified = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnEditTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTarget.Click
        Try
            With dsProduct.Tables("PromTargetDetail")
                ' _ItemCode is the row last cached by a grid click; if no click has happened yet
                ' it is empty and the item is reported as not found.
                Dim iIndex As Integer = .Rows.IndexOf(.Rows.Find(_ItemCode))
                If iIndex = -1 Then
                    MessageBox.Show("The item data are not found.", "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                lblSeq.Text = _SeqNo.ToString("##0")
                txtItemCode.Text = _ItemCode
                GetProductRecord(txtItemCode.Text)
                ' Entering edit mode changes how btnLookupProduct and txtItemCode_Enter behave,
                ' until btnAddTarget clears it.
                _Edit_ItemCode = _ItemCode
            End With
            txtItemCode.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEditTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnDeleteTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteTarget.Click
        Try
            Dim iIndex As Integer
            With dsProduct.Tables("PromTargetDetail")
                ' Removes the row last clicked. _ItemCode still holds the removed code afterwards,
                ' so a second Delete without a new click reports "not found".
                iIndex = .Rows.IndexOf(.Rows.Find(_ItemCode))
                If iIndex = -1 Then
                    MessageBox.Show("The item data are not found.", "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                .Rows.RemoveAt(iIndex)
                .AcceptChanges()
            End With

            ' Renumbers the rows after the removal, for example 1,2,3 with row 2 removed becomes
            ' 1,2. lblSeq is not recomputed here.
            Dim SeqNo As Int16 = 0
            For Each dRow As DataRow In dsProduct.Tables("PromTargetDetail").Rows
                SeqNo += 1
                dRow.Item("SeqNo") = SeqNo
            Next
            txtItemCode.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnDeleteTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The selection cached by dgProduct_Click and dgProduct_DoubleClick, and read by Edit and
    ''' Delete.
    ''' </summary>
    Private _SeqNo As Int16 = 0
    Private _ItemCode As String = ""
    Private _TargetAmt As Int32 = 0
    Private Sub dgProduct_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgProduct.CellContentClick

    End Sub
    Private Sub dgProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgProduct.Click
        Try
            With dgProduct
                If .RowCount > 0 Then
                    ' The cell values are converted implicitly; a DBNull or text that cannot be
                    ' converted throws, and the Catch below then clears the cache.
                    _SeqNo = .Item("ColSeq", .CurrentRow.Index).Value
                    _ItemCode = .Item("ColItemCode", .CurrentRow.Index).Value
                    _TargetAmt = .Item("ColTargetAmt", .CurrentRow.Index).Value
                Else
                    _SeqNo = 0
                    _ItemCode = ""
                    _TargetAmt = 0
                End If
            End With
        Catch ex As Exception
            _SeqNo = 0
            _ItemCode = ""
            _TargetAmt = 0
        End Try
    End Sub
    Private Sub dgProduct_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgProduct.DoubleClick
        Try
            With dgProduct
                If .RowCount > 0 Then
                    _SeqNo = .Item("ColSeq", .CurrentRow.Index).Value
                    _ItemCode = .Item("ColItemCode", .CurrentRow.Index).Value
                    _TargetAmt = .Item("ColTargetAmt", .CurrentRow.Index).Value
                Else
                    _SeqNo = 0
                    _ItemCode = ""
                    _TargetAmt = 0
                End If
            End With
            ' Runs only if the cells were read without error, since an exception jumps to the
            ' Catch first.
            btnEditTarget.PerformClick()
        Catch ex As Exception
            _SeqNo = 0
            _ItemCode = ""
            _TargetAmt = 0
        End Try
    End Sub
    ''' <summary>
    ''' Merges the items returned for strItemCode into the grid table. It returns True, or False
    ''' after showing the error.
    ''' </summary>
    Private Function Add_Multiple_ItemCode(ByVal strItemCode As String) As Boolean
        Dim ds As New DataSet
        Try
            ProductObj.Select_Product_ByItemCode(ds, strItemCode)
            For Each drItemCode As DataRow In ds.Tables("Item").Rows
                '---------------------------------------
                If dsProduct.Tables("PromTargetDetail").Select("ItemCode = " & CSQ(drItemCode("ItemCode"))).Length = 0 Then
                    Dim dr As DataRow = dsProduct.Tables("PromTargetDetail").NewRow
                    ' Placeholder only; the loop below gives every row its final number.
                    dr.Item("SeqNo") = 0
                    dr.Item("ItemCode") = drItemCode.Item("ItemCode")
                    dr.Item("ItemDesc") = drItemCode.Item("ItemDesc")
                    dr.Item("TargetAmt") = 0
                    dr.Item("ActualAmt") = 0
                    dsProduct.Tables("PromTargetDetail").Rows.Add(dr)
                End If
            Next
            Dim SeqNo As Int16 = 0
            For Each dRow As DataRow In dsProduct.Tables("PromTargetDetail").Rows
                SeqNo += 1
                dRow.Item("SeqNo") = SeqNo
            Next
            Return True
        Catch ex As Exception
            Add_Multiple_ItemCode = False
            MessageBox.Show(ex.Message, "Add_Multiple_ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#Region "Select Sales Code"
    Private Sub btnSelectSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectSales.Click
        Try
            Dim CurrentSales As String = ""
            ' Builds a comma-separated list of quoted sales numbers already in the grid, for
            ' example three rows give three CSQ values joined by commas; the trailing comma is
            ' trimmed below.
            For i As Integer = 0 To dgSales.RowCount - 1 Step 1
                CurrentSales = CurrentSales & CSQ(dgSales.Item("ColSalesNo", i).Value) & ","
                Application.DoEvents()
            Next
            If CurrentSales.EndsWith(",") Then CurrentSales = CurrentSales.Substring(0, CurrentSales.Length - 1)
            ' With no rows, the empty list is also passed through CSQ before being handed to the
            ' lookup.
            If CurrentSales.Trim = "" Then CurrentSales = CSQ(CurrentSales)
            Dim frm As New frmLookupSalesChecked
            frm.PromTargetCode = txtPromTargetCode.Text
            frm.Current_SalesNo = CurrentSales
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                If frm.Selected_SalesNo <> "" Then
                    ' The selection replaces the grid's contents rather than adding to them; see
                    ' Add_Multiple_Salesman.
                    Add_Multiple_Salesman(frm.Selected_SalesNo)
                End If
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelectSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
    Private Sub dgSales_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSales.CellContentClick

    End Sub
    ''' <summary>
    ''' The sales row cached by a grid click; _SalesNo is what the actual-sales view opens.
    ''' </summary>
    Private _SeqSales As Int16 = 0
    Private _SalesNo As String = ""
    Private Sub dgSales_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSales.Click
        Try
            With dgSales
                If .RowCount > 0 Then
                    _SeqSales = .Item("ColSalesSeq", .CurrentRow.Index).Value
                    _SalesNo = .Item("ColSalesNo", .CurrentRow.Index).Value
                Else
                    _SeqSales = 0
                    _SalesNo = ""
                End If
            End With
        Catch ex As Exception
            _SeqSales = 0
            _SalesNo = ""
        End Try
    End Sub
    Private Sub dgSales_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSales.DoubleClick
        Try
            With dgSales
                If .RowCount > 0 Then
                    _SeqSales = .Item("ColSalesSeq", .CurrentRow.Index).Value
                    _SalesNo = .Item("ColSalesNo", .CurrentRow.Index).Value
                Else
                    _SeqSales = 0
                    _SalesNo = ""
                End If
            End With

            ' Opens the actual-sales view for the row just cached, or with an empty SalesNo if the
            ' grid is empty.
            btnViewSalesActual.PerformClick()
        Catch ex As Exception
            _SeqSales = 0
            _SalesNo = ""
        End Try
    End Sub
    ''' <summary>
    ''' Clears the sales table and refills it from iSelected_SalesNo, so the grid ends up holding
    ''' exactly the selection. DataTable.Clear keeps the columns and the key. A failure to clear is
    ''' ignored, so the fill is still attempted.
    ''' </summary>
    Private Function Add_Multiple_Salesman(ByVal iSelected_SalesNo As String) As Boolean
        Try
            Try
                dsSales.Tables("PromTargetSales").Clear()
            Catch ex As Exception
            End Try
            SalesObj.Select_Sales_BySalesNo(dsSales, iSelected_SalesNo)
            Dim SeqNo As Int16 = 0
            For Each dRow As DataRow In dsSales.Tables("PromTargetSales").Rows
                SeqNo += 1
                dRow.Item("SeqNo") = SeqNo
            Next
            dgSales.DataSource = dsSales.Tables("PromTargetSales").DefaultView
            Return True
        Catch ex As Exception
            Add_Multiple_Salesman = False
            MessageBox.Show(ex.Message, "Add_Multiple_Salesman", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Refreshes the clock labels; any error is ignored so the timer keeps running.
            labelDate.Text = CV.StringDDMMYYYY(LANRERO.CurrentDate)
            labelTime.Text = LANRERO.CurrentTime_HHmmss
        Catch ex As Exception
        End Try
    End Sub
#Region "Approved_Click"
    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        ' Checked here as well, because the button's visibility depends on the approval state and
        ' not on permission.
        If rGroupPermission.Approved <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Sub
        End If
        If txtPromTargetCode.Text.Trim = "" OrElse txtPromTargetDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Code Description", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtPromTargetCode.Focus()
            Exit Sub
        End If
        Try
            ' If No is answered, nothing is written.
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to approve the data?") & CSQ(txtPromTargetCode.Text), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
            If FreeSPTargetObj.Approved_Target(txtPromTargetCode.Text) Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Tha data have been successfully approved."), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If
            ' Refreshed whether or not the approval succeeded, so a later save compares against
            ' the record as it is after approval.
            lblLastModified.Text = FreeSPTargetObj.Get_Last_Modified(txtPromTargetCode.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Update_FreeSPTarget"
    ''' <summary>
    ''' Checks run in order: cancelled status, blank code or description, then the stale stamp. Only
    ''' when all pass does the actual-value confirmation run, followed by the requirement of at
    ''' least one item and one salesman. Returns True only when the whole transaction commits.
    ''' </summary>
    Friend Function Update_FreeSPTarget() As Boolean
        Dim boo As Boolean = False
        If HeaderRec.TargetStatus.ToUpper = "C" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data cannot be saved because the document has been canceled."), "Cancel", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        ElseIf txtPromTargetCode.Text.Trim = "" OrElse txtPromTargetDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Code Description", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        ElseIf FreeSPTargetObj.Exist_Last_Modified(txtPromTargetCode.Text.Trim, lblLastModified.Text.Trim) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Can not update the data because they have been updated by the other machine."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            If FreeSPTargetObj.Get_Header_Actual(txtPromTargetCode.Text) > 0 Then
                ' Answering No leaves through Exit Function, which returns False before any write.
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The value of 'Actual' already exist."), "Confirm Actual", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Function
            End If
            If dgProduct.RowCount = 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one item is required."), "Set Product", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ElseIf dgSales.RowCount = 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The salesman is not found."), "Set Sales", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                ' Both records are reused for every row; each field is assigned before every Save
                ' call.
                Dim DetailRec As New FreeSPTarget.DETAIL
                Dim TargetSalesRec As New FreeSPTarget.TARGET_SALES
                ' From here on, every failure path rolls back before leaving.
                FreeSPTargetObj.BEGIN_TRANS()
                Try
                    With HeaderRec
                        .TargetCode = txtPromTargetCode.Text
                        .TargetDesc = txtPromTargetDesc.Text
                        ' CreatedDate is set to today on every save, including saves of an
                        ' existing target.
                        .CreatedDate = CV.StringDateEN(Today.Date)
                        .StartDate = CV.StringDateEN(dtStartDate.Value)
                        .EndDate = CV.StringDateEN(dtEndDate.Value)

                        If chbAlway.Checked Then
                            .Alway = 1
                        Else
                            .Alway = 0
                        End If

                        ' Every save writes status N and Approved = 1, so after a reload
                        ' Show_FreeSPTarget hides Approve for this target.
                        .TargetStatus = "N"
                        .RefCode = txtRefCode.Text
                        .UserID = Login_Account.UserID
                        .Approved = 1
                        .Note = txtNote.Text
                        .TargetAmt = CV.Double(txtTargetAmt.Text)

                        .BudgetCode = txtBudgetCode.Text
                        .AccountCode = lblAccCode.Text
                        .SubAccountCode = lblSubAccCode.Text
                        .CostCenterCode = lblCostCenterCode.Text
                    End With
                    boo = FreeSPTargetObj.Save_TargetHeader(HeaderRec)
                    ' Both statements after Then run only on failure, and the function then
                    ' returns False.
                    If Not boo Then FreeSPTargetObj.ROLLBACK_TRANS() : Exit Function
                    '----------------------------
                    FreeSPTargetObj.Delete_TargetDetail(txtPromTargetCode.Text)
                    For Each RowDtl As DataRow In dsProduct.Tables("PromTargetDetail").Rows
                        DetailRec.IsRecord = False
                        DetailRec.TargetCode = txtPromTargetCode.Text
                        DetailRec.ItemCode = CV.String(RowDtl("ItemCode"))
                        DetailRec.TargetAmt = CV.Double(RowDtl("TargetAmt"))
                        DetailRec.ActualAmt = 0
                        DetailRec.TargetQty = 0
                        DetailRec.ActualQty = 0
                        ' AndAlso stops calling Save after the first failure. For example, if the
                        ' 2nd of 5 items fails, items 3 to 5 are not attempted and the check below
                        ' rolls back.
                        boo = boo AndAlso FreeSPTargetObj.Save_TargetDetail(DetailRec)
                    Next
                    If Not boo Then FreeSPTargetObj.ROLLBACK_TRANS() : Exit Function
                    '------------------------------
                    FreeSPTargetObj.Delete_TargetSales(txtPromTargetCode.Text)
                    ' One sales row is written per salesman per item; for example, 2 salesmen and
                    ' 3 items make 6 Save_TargetSales calls.
                    For Each RowTargetSales As DataRow In dsSales.Tables("PromTargetSales").Rows
                        TargetSalesRec.IsRecord = False
                        TargetSalesRec.TargetCode = txtPromTargetCode.Text
                        TargetSalesRec.SalesNo = CV.String(RowTargetSales("SalesNo"))
                        For Each RowDtl As DataRow In dsProduct.Tables("PromTargetDetail").Rows
                            TargetSalesRec.ItemCode = CV.String(RowDtl("ItemCode"))
                            TargetSalesRec.ActualAmt = 0
                            boo = boo AndAlso FreeSPTargetObj.Save_TargetSales(TargetSalesRec)
                        Next
                    Next
                    If Not boo Then FreeSPTargetObj.ROLLBACK_TRANS() : Exit Function
                    '------------------------------
                    FreeSPTargetObj.COMMIT_TRANS()
                    lblLastModified.Text = ""
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                    ' After saving, the form resets to a blank target rather than showing the
                    ' saved one. IsModified is false, so FormClosing's Yes path then closes.
                    Create_NewTarget()
                    IsModified = False
                Catch ex As Exception
                    ' Any exception from the writes rolls back all three parts together.
                    FreeSPTargetObj.ROLLBACK_TRANS()
                    boo = False : MessageBox.Show(ex.Message, "Update_FreeSPTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
        Return boo
    End Function
#End Region
#Region "Cancel_FreeSPTarget"
    ''' <summary>
    ''' Requires the Deleted permission, a code and description, an up-to-date stamp and a
    ''' confirmation. It then deletes the target's sales rows, detail rows and header, in that
    ''' order, in one transaction; the records are removed, not marked with status C.
    ''' </summary>
    Friend Function Cancel_FreeSPTarget() As Boolean
        Dim boo As Boolean = False
        If rGroupPermission.Deleted <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
        ElseIf txtPromTargetCode.Text.Trim = "" OrElse txtPromTargetDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Code Description", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        ElseIf FreeSPTargetObj.Exist_Last_Modified(txtPromTargetCode.Text.Trim, lblLastModified.Text.Trim) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Can not update the data because they have been updated by the other machine."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            ' The default button is No (Button2), so pressing Enter does not cancel the target.
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to cancel the document ?") & vbCrLf & CSQ(txtPromTargetCode.Text.Trim), "Confirm Cancel", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Function
            FreeSPTargetObj.BEGIN_TRANS()
            Try
                ' Child rows are removed before the header, and any failed step rolls back all the
                ' earlier deletes.
                boo = FreeSPTargetObj.Delete_TargetSales(txtPromTargetCode.Text)
                If Not boo Then FreeSPTargetObj.ROLLBACK_TRANS() : Exit Function
                boo = FreeSPTargetObj.Delete_TargetDetail(txtPromTargetCode.Text)
                If Not boo Then FreeSPTargetObj.ROLLBACK_TRANS() : Exit Function
                boo = FreeSPTargetObj.Delete_TargetHeader(txtPromTargetCode.Text)
                If Not boo Then FreeSPTargetObj.ROLLBACK_TRANS() : Exit Function
                '-----------------------
                FreeSPTargetObj.COMMIT_TRANS()
                lblLastModified.Text = ""
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully deleted."), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Create_NewTarget()
            Catch ex As Exception
                FreeSPTargetObj.ROLLBACK_TRANS()
                boo = False : MessageBox.Show(ex.Message, "Cancel_FreeSPTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        Return boo
    End Function
#End Region
    ''' <summary>
    ''' Empty means add mode. It holds the item code being edited after btnEditTarget_Click and is
    ''' cleared by btnAddTarget_Click.
    ''' </summary>
    Private _Edit_ItemCode As String = ""
    Private Sub txtItemCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemCode.Enter
        Try
            If txtItemCode.TextLength > 0 Then
                ' Unless the box still holds the item being edited, the next free sequence is
                ' shown. The description is then re-validated.
                If _Edit_ItemCode <> txtItemCode.Text.Trim Then lblSeq.Text = Convert.ToString(dgProduct.Rows.Count + 1)
                GetProductRecord(txtItemCode.Text)
            End If
            txtItemCode.Focus()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtItemCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged

    End Sub
    Private Sub btnViewSalesActual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewSalesActual.Click
        Try
            Dim frm As New frmViewFreeSPSalesActual
            ' _SalesNo comes from the last sales-grid click, and is empty if none has been made.
            frm.PromTargetCode = txtPromTargetCode.Text : frm.SalesNo = _SalesNo
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnViewSalesActual", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtTargetAmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTargetAmt.Leave
        Try
            ' Reformats the amount with two decimals on leaving, for example "1500" becomes
            ' "1,500.00". A value that cannot be converted is left as typed.
            txtTargetAmt.Text = CV.Double(txtTargetAmt.Text).ToString("#,##0.00")
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtTargetAmt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTargetAmt.TextChanged
        Try
            ' Recomputes the balance on every keystroke. If the text cannot be converted, the
            ' exception is ignored and the balance keeps its previous value.
            txtBalanceAmt.Text = CV.Double(txtTargetAmt.Text - txtActualAmt.Text).ToString("#,##0.00")
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtPromTargetCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPromTargetCode.KeyDown
        Try
            Select Case e.KeyCode
                ' F2 in the code box opens the same lookup as the target lookup button.
                Case Keys.F2 : btnLookupTarget.PerformClick()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtPromTargetCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPromTargetCode.TextChanged

    End Sub
#Region "Budget"
    Private Sub btnBudgetLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBudgetLookup.Click
        Try
            Dim frm As New frmBudgetLookup
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtBudgetCode.Text = frm.BudgetCode
                ' Show_Budget then fills the description and account codes from the chosen budget.
                Show_Budget()
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnBudgetLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Show_Budget()
        Dim Budget As New Promotion.Budget
        Try
            PromObj.Get_Budget(Budget, txtBudgetCode.Text)
            ' A found budget copies its code, description and account codes. Otherwise the
            ' description and account labels are blanked and the code box takes whatever code the
            ' empty record carries.
            If Budget.IsRecord Then
                txtBudgetCode.Text = Budget.BudgetCode
                lblBudgetDesc.Text = Budget.BudgetDesc
                lblAccCode.Text = Budget.AccountCode
                lblSubAccCode.Text = Budget.SubAccountCode
                lblCostCenterCode.Text = Budget.CostCenterCode
            Else
                txtBudgetCode.Text = Budget.BudgetCode
                lblBudgetDesc.Text = ""
                lblAccCode.Text = ""
                lblSubAccCode.Text = ""
                lblCostCenterCode.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Budget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub btnNewBudget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewBudget.Click
        Try
            Dim frm As New frmEntryBudget
            ' Opens the entry form for a new budget; the new budget is not applied to this target.
            frm.NewRow = True : frm.BudgetCode = ""
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnNewBudget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnEditBudget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditBudget.Click
        If txtBudgetCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "EditBudget", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtBudgetCode.Focus()
            Exit Sub
        End If
        Try
            Dim frm As New frmEntryBudget
            frm.NewRow = False : frm.BudgetCode = txtBudgetCode.Text
            ' Re-reads the budget only when the entry form returns OK, so edits to its accounts
            ' show here.
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Show_Budget()
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnEditBudget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Shared by both date pickers. Values set by code in Show_FreeSPTarget also fire it, which is
    ''' why loads reset IsModified afterwards.
    ''' </summary>
    Private Sub dtStartDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtStartDate.ValueChanged, dtEndDate.ValueChanged
        IsModified = True
    End Sub
    Private Sub chbAlway_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAlway.CheckedChanged
        ' Setting the box by code in Show_FreeSPTarget also fires this.
        IsModified = True
    End Sub

End Class
