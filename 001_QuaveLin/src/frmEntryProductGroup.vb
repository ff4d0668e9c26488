' Edits one product group in a dialog: its code and description, the products assigned to it, and
' which salesmen carry its code. Load fills the form from the group record, its detail table and
' the full salesman list, then applies the caller's permissions. Product additions and removals
' only change the in-memory dsProduct table. btnSave writes the header, the product list and the
' salesman assignments inside one PGObj transaction and commits only if every step succeeds.
' NewRow, GroupCode and GroupPermission must be set before the form loads, because Load reads all
' three.
Imports SteepValley.Windows.Forms
Public Class frmEntryProductGroup

    Private _newrow As Boolean
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    Private _groupcode As String
    Public Property GroupCode() As String
        Get
            Return _groupcode
        End Get
        Set(ByVal value As String)
            _groupcode = value
        End Set
    End Property

    Friend WriteOnly Property GroupPermission() As GroupPermission.GroupPermissionRecord
        Set(ByVal value As GroupPermission.GroupPermissionRecord)
            _GroupPermission = value
        End Set
    End Property
    Private _GroupPermission As GroupPermission.GroupPermissionRecord

    Private PGObj As New ProductGroup
    Private ProductObj As New Product
    Private CompanyObj As New Company

    Private dsProduct, dsSalesman As DataSet

    ''' <summary>
    ''' Filled by Show_ProductGroup and reused by btnSave_Click, so any fields of an existing record
    ''' that the form does not edit are passed back to Save_ProductGroup as loaded.
    ''' </summary>
    Private rProductGroup As ProductGroup.ProductGroupRecord
    ''' <summary>
    ''' Declared but never read or written by the code in this form.
    ''' </summary>
    Private rProductGroupDetail As ProductGroup.ProductGroupDetailRecord

    ''' <summary>
    ''' The call order matters: data is loaded before Set_Permission adjusts the buttons. _loaded is
    ''' set last, so the select-all click handlers do nothing while the grids are still being
    ''' filled.
    ''' </summary>
    Private Sub frmEntryProductGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call ClearDataInForm(Me, "lb*")
        Call LanguageRM.Set_Language(Me)

        Call Show_ProductGroup()
        Call Show_Salesman()
        Call Set_Permission()

        ' An existing group's code is locked, so the code used to save its detail and salesman
        ' rows stays the one that was loaded.
        If Not _newrow Then
            txtGroupCode.Enabled = False
        End If

        _loaded = True

        txtGroupCode.Focus()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Create or Modify permission is enough to enable Save, Select and Remove together. Without
    ''' either, all three are disabled. A failure here is only shown in a message, and loading
    ''' carries on.
    ''' </summary>
    Private Sub Set_Permission()
        Dim strMessage As String

        Try
            With _GroupPermission
                If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                    btnSave.Enabled = True
                    btnSelectProduct.Enabled = True
                    btnRemoveProduct.Enabled = True
                Else
                    btnSave.Enabled = False
                    btnSelectProduct.Enabled = False
                    btnRemoveProduct.Enabled = False
                End If
                If .Deleted = RecordPermission.Allow Then

                End If
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub Clear_Screen()

    End Sub

    ''' <summary>
    ''' The header text boxes are filled only when Get_ProductGroup reports a record. For a new
    ''' group they keep whatever they held. The detail rows are always loaded into a fresh dsProduct
    ''' and bound to dgProduct.
    ''' </summary>
    Private Sub Show_ProductGroup()
        Dim strMessage As String
        Cursor.Current = Cursors.WaitCursor
        Try
            Call PGObj.Get_ProductGroup(rProductGroup, _groupcode)
            If rProductGroup.IsRecord Then
                txtGroupCode.Text = rProductGroup.GroupCode
                txtGroupDesc.Text = rProductGroup.GroupDesc
            End If

            dsProduct = New DataSet
            Call PGObj.Select_ProductGroupDetail(dsProduct, _groupcode)
            dgProduct.DataSource = dsProduct.Tables("ProductGroupDetail").DefaultView
            ' The "###0" format prints the count with no group separators, for example 1234 as
            ' "1234" and 0 as "0".
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & dgProduct.RowCount.ToString("###0") & "  " & LanguageRM.Get_Language("Record(s).")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_ProductGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Cursor.Current = Cursors.Default
            txtGroupCode.Focus()

        End Try
    End Sub

    ''' <summary>
    ''' Binds every salesman, then ticks the first cell of each row whose hidden group code equals
    ''' _groupcode. String.Equals is ordinal, so "G01" does not match "g01". New groups skip the
    ''' ticking pass.
    ''' </summary>
    Private Sub Show_Salesman()
        Dim strMessage As String
        Cursor.Current = Cursors.WaitCursor
        Try
            dsSalesman = New DataSet
            Call PGObj.Select_Salesman(dsSalesman)
            dgSalesman.DataSource = dsSalesman.Tables("Salesman").DefaultView
            If _newrow Then
                Exit Try
            End If
            For I As Integer = 0 To dgSalesman.RowCount - 1
                If dgSalesman.Item("ColGroupCodeSalesman", I).Value.ToString.Equals(_groupcode) Then
                    dgSalesman.Rows(I).Cells(0).Value = True
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Salesman", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnSelectProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectProduct.Click
        Dim strMessage As String

        ' The code and description are checked before the lookup because Add_Multiple_ItemCode
        ' stamps each new detail row with the text box code.
        If txtGroupCode.Text.Trim = "" Then
            strMessage = "Invalid data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "GroupCode", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtGroupCode.Focus()

            Exit Sub
        ElseIf txtGroupDesc.Text.Trim = "" Then
            strMessage = "Invalid data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "GroupDesc", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtGroupDesc.Focus()

            Exit Sub
        End If

        Try
            Dim frmLookup As New frmLookupProductChecked
            With frmLookup
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Selected_ItemCode is handed over as one string. Add_Multiple_ItemCode passes
                    ' it unchanged to Select_Product_ByItemCode.
                    Call Add_Multiple_ItemCode(.Selected_ItemCode)
                End If
            End With
            frmLookup.Dispose()
            frmLookup.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRemoveProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveProduct.Click
        Dim strMessage As String

        If dgProduct.RowCount = 0 Then
            strMessage = "Invalid data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "Product", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            Exit Sub
        End If

        Try
            Dim _productcode As String
            ' Each ticked row's item code is stored at that row's grid index. The array is sized
            ' to the grid's row count.
            Dim strDeletedRow(dgProduct.RowCount - 1) As String
            ' The loop walks backwards because each removal from the bound table can shrink the
            ' grid. Going from the last row down keeps the indexes of the rows still to be visited
            ' valid.
            For I As Integer = dgProduct.RowCount - 1 To 0 Step -1
                If CBool(dgProduct.Item("ColChecked", I).Value) Then
                    _productcode = dgProduct.Item("ColItemCode", I).Value.ToString
                    strDeletedRow(I) = _productcode

                    ' Every table row with the ticked item code is removed. The database keeps
                    ' these rows until btnSave_Click rewrites the whole detail list.
                    For Each drDeletedRow As DataRow In dsProduct.Tables("ProductGroupDetail").Select("ItemCode = " & CSQ(_productcode))
                        dsProduct.Tables("ProductGroupDetail").Rows.Remove(drDeletedRow)
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next
            ' AcceptChanges drops the removed rows from the table's change tracking, so later code
            ' sees only the remaining rows.
            dsProduct.Tables("ProductGroupDetail").AcceptChanges()
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & dgProduct.RowCount.ToString("###0") & "  " & LanguageRM.Get_Language("Record(s).")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnRemoveProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private _loaded As Boolean = False
    ''' <summary>
    ''' Sets the first column of every product row to match the checkbox. Any exception is caught
    ''' and ignored.
    ''' </summary>
    Private Sub chbSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectAll.Click
        If _loaded Then
            Try
                For I As Integer = 0 To dgProduct.RowCount - 1
                    dgProduct.Item(0, I).Value = chbSelectAll.Checked
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub chbSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectAll.CheckedChanged

    End Sub

    ''' <summary>
    ''' Saves in a fixed order: header, product detail, salesman group codes cleared, then ticked
    ''' salesmen saved. Each step runs only if the previous one returned True, and the transaction
    ''' is committed only when all of them succeed.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim blnComplete As Boolean
        Dim strMessage As String

        If txtGroupCode.Text.Trim = "" Then
            strMessage = "Invalid data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "GroupCode", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtGroupCode.Focus()

            Exit Sub
        ElseIf txtGroupDesc.Text.Trim = "" Then
            strMessage = "Invalid data."
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "GroupDesc", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtGroupDesc.Focus()

            Exit Sub
        End If

        ' Save is disabled while writing to prevent a second click, and is re-enabled on any
        ' rollback path.
        btnSave.Enabled = False
        blnComplete = False

        Cursor.Current = Cursors.WaitCursor
        Try
            PGObj.BEGIN_TRANS()

            With rProductGroup
                ' An existing record keeps its stored code. The text box supplies the code for a
                ' new group, or when the record has none.
                If _newrow OrElse CV.String(.GroupCode).Trim = "" Then
                    .GroupCode = txtGroupCode.Text.Trim
                End If
                .GroupDesc = txtGroupDesc.Text.Trim
                ' The company comes from CompanyObj, and the branch code is always written as an
                ' empty string.
                .CompanyID = CompanyObj.Get_CompanyID
                .BranchCode = ""
            End With

            blnComplete = PGObj.Save_ProductGroup(rProductGroup)
            If blnComplete Then
                blnComplete = Save_ProductGroupDetail()
                If blnComplete Then
                    ' Called with the group code before Save_Salesman runs, so the saved
                    ' assignments come from the grid's ticks. Its return value does not affect
                    ' blnComplete.
                    PGObj.Update_Salesman_ClearGroupCde(txtGroupCode.Text)
                End If
                If blnComplete Then
                    blnComplete = Save_Salesman()
                End If

            End If

            If blnComplete Then
                PGObj.COMMIT_TRANS()
                Cursor.Current = Cursors.Default
                ' After a commit, the saved code is copied to _groupcode and the global criteria,
                ' and the status is set to COMPLETE. Setting DialogResult to OK then ends a
                ' ShowDialog call.
                _groupcode = txtGroupCode.Text.Trim
                gCriteria = txtGroupCode.Text.Trim
                gUpdateStatus = UpdateRecord.COMPLETE

                strMessage = "The data have been successfully saved."
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.DialogResult = Windows.Forms.DialogResult.OK

            Else
                Cursor.Current = Cursors.Default
                PGObj.ROLLBACK_TRANS()
                txtGroupCode.Focus()
                btnSave.Enabled = True

            End If


        Catch ex As Exception
            PGObj.ROLLBACK_TRANS()
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            btnSave.Enabled = True
        Finally
            ' Whichever path was taken, any transaction PGObj still reports as open is rolled back
            ' here.
            If PGObj.Exist_Transaction Then PGObj.ROLLBACK_TRANS()
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Marks the edit as cancelled for the caller and closes the dialog with Cancel.
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Adds each looked-up product that is not already in the detail table. For example, if A and B
    ''' are present and the lookup returns B and C, only C is added. The grid is then rebound and
    ''' the count refreshed. Returns True on success and False after showing an error.
    ''' </summary>
    Private Function Add_Multiple_ItemCode(ByVal strItemCode As String) As Boolean
        Dim ds As New DataSet
        Dim drnew As DataRow

        Try
            Call ProductObj.Select_Product_ByItemCode(ds, strItemCode)
            For Each dr As DataRow In ds.Tables("Item").Rows

                If dsProduct.Tables("ProductGroupDetail").Select("ItemCode = " & CSQ(dr("ItemCode"))).Length = 0 Then
                    drnew = dsProduct.Tables("ProductGroupDetail").NewRow
                    drnew("GroupCode") = txtGroupCode.Text.Trim
                    drnew("ItemCode") = dr("ItemCode")
                    drnew("ItemDesc") = dr("ItemDesc")

                    dsProduct.Tables("ProductGroupDetail").Rows.Add(drnew)
                End If
                Application.DoEvents()
            Next
            dgProduct.DataSource = dsProduct.Tables("ProductGroupDetail").DefaultView

            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & dgProduct.RowCount.ToString("###0") & "  " & LanguageRM.Get_Language("Record(s).")

            Return True
        Catch ex As Exception
            Add_Multiple_ItemCode = False
            MessageBox.Show(ex.Message, "Add_Multiple_ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Replaces the stored detail list with the in-memory one. It deletes every detail row for the
    ''' group, then inserts one row per table row. For example, stored A, B, C with B removed and D
    ''' added ends as A, C, D.
    ''' </summary>
    Private Function Save_ProductGroupDetail() As Boolean
        Dim blnComplete As Boolean = False
        Try
            PGObj.Delete_ProductGroupDetail(txtGroupCode.Text.Trim)

            For Each dr As DataRow In dsProduct.Tables("ProductGroupDetail").Rows
                PGObj.Save_ProductGroupDetail(False, txtGroupCode.Text.Trim, CV.String(dr("ItemCode")))
                Application.DoEvents()
            Next
            blnComplete = True

        Catch ex As Exception
            blnComplete = False
            MessageBox.Show(ex.Message, "Save_ProductGroupDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnComplete
    End Function
    ''' <summary>
    ''' Saves each ticked salesman under the group code and returns False at the first failed save.
    ''' </summary>
    Private Function Save_Salesman() As Boolean
        Dim blnComplete As Boolean = False
        Dim _salesno As String
        Try
            Dim iCount As Integer = 0
            For I As Integer = 0 To dgSalesman.RowCount - 1 ' record checked
                If CBool(dgSalesman.Item("ColCheckedSalesman", I).Value) Then
                    iCount = iCount + 1
                    _salesno = dgSalesman.Item("ColSalesNo", I).Value.ToString
                    blnComplete = PGObj.Save_Salesman(txtGroupCode.Text.Trim, _salesno)
                    If Not blnComplete Then Return False
                End If
                Application.DoEvents()
            Next
            ' When no salesman is ticked, the user is asked whether to pick one. Yes returns
            ' Nothing, which a Boolean function turns into False, so btnSave_Click rolls back and
            ' re-enables Save for another try. No lets the save finish as True.
            If iCount = 0 Then
                Dim strMessage As String
                strMessage = "You just not select any salesman, do you want to select any one?"
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMessage), "Saleman", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Return Nothing
                End If
            End If

            blnComplete = True

        Catch ex As Exception
            blnComplete = False
            MessageBox.Show(ex.Message, "Save_Salesman", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Return blnComplete
    End Function
    ''' <summary>
    ''' A click anywhere in a row toggles that row's first cell. Header clicks (RowIndex -1) and
    ''' values that cannot be negated throw, and the exception is ignored.
    ''' </summary>
    Private Sub dgProduct_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgProduct.CellClick
        Try
            dgProduct.Item(0, e.RowIndex).Value = Not dgProduct.Item(0, e.RowIndex).Value
        Catch ex As Exception

        End Try
    End Sub
    Private Sub dgProduct_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgProduct.CellContentClick

    End Sub

    Private Sub dgSalesman_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSalesman.CellClick


    End Sub

    Private Sub dgSalesman_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSalesman.CellContentClick

    End Sub

    Private Sub dgSalesman_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSalesman.CellValueChanged
        Try
            ' An unticked salesman loses the hidden group code, so returning to the tab keeps
            ' the untick.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso dgSalesman.Columns(e.ColumnIndex).Name = "ColCheckedSalesman" Then
                If Not CBool(dgSalesman.Item(e.ColumnIndex, e.RowIndex).Value) Then
                    dgSalesman.Item("ColGroupCodeSalesman", e.RowIndex).Value = ""
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chbSelectAllSalesman_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectAllSalesman.CheckedChanged

    End Sub

    ''' <summary>
    ''' Ticking sets each salesman's hidden group code to the current text box code and clearing
    ''' sets it to "". This keeps the re-ticking in TabControl1_SelectedIndexChanged in step with
    ''' the select-all choice. Exceptions are ignored.
    ''' </summary>
    Private Sub chbSelectAllSalesman_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectAllSalesman.Click
        If _loaded Then
            Try
                For I As Integer = 0 To dgSalesman.RowCount - 1
                    If chbSelectAllSalesman.Checked Then
                        dgSalesman.Item("ColGroupCodeSalesman", I).Value = txtGroupCode.Text.Trim
                    Else
                        dgSalesman.Item("ColGroupCodeSalesman", I).Value = ""
                    End If
                    dgSalesman.Item(0, I).Value = chbSelectAllSalesman.Checked
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only tab index 1 does any work here. Any exception during the re-tick pass is caught and
    ''' ignored.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            Select Case TabControl1.SelectedIndex
                Case 0

                Case 1
                    ' Each time the salesman tab is shown, every salesman whose hidden group code
                    ' matches is ticked again. Unticking clears that code, so an untick is kept.
                    If _newrow Then Exit Try
                    For I As Integer = 0 To dgSalesman.RowCount - 1
                        If dgSalesman.Item("ColGroupCodeSalesman", I).Value.ToString.Equals(_groupcode) Then
                            dgSalesman.Item(0, I).Value = True
                        End If
                    Next
            End Select
        Catch ex As Exception

        End Try
    End Sub
End Class
