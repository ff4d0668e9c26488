''' <summary>
''' Edits the component list of one mix product in a grid and writes it back in a single
''' transaction. The caller sets ItemCode and ItemDesc before showing the form. Load copies them
''' into the mix labels, clears the entry fields and fills the grid from the MixItem table returned
''' for that mix code. Items are entered by lookup or by pressing Enter in the code box, which loads
''' their name and units, and are then added to or removed from the grid. Save deletes the stored
''' list, inserts each grid row, and sets DialogResult to OK only when that transaction commits.
''' </summary>
Public Class frmEntryMixProduct

    Private _newrow As Boolean
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    Public Property ItemCode() As String
        Get
            Return _mixcode
        End Get
        Set(ByVal value As String)
            _mixcode = value
        End Set
    End Property
    Private _mixcode As String

    Public Property ItemDesc() As String
        Get
            Return _mixdesc
        End Get
        Set(ByVal value As String)
            _mixdesc = value
        End Set
    End Property
    Private _mixdesc As String

    Friend WriteOnly Property GroupPermission() As GroupPermission.GroupPermissionRecord
        Set(ByVal value As GroupPermission.GroupPermissionRecord)
            Me._GroupPermission = value
        End Set
    End Property
    Private _GroupPermission As GroupPermission.GroupPermissionRecord


    'เพิ่มตัวแปร ProdObj เป็น Class Product เพื่อใช้ในการเรียกใช้ Function ของ Product [4-Jun-2018]
    Dim ProdObj As New Product
    Dim UnitBO_Obj As New UnitBO

    Private dsData As DataSet

    Private result As Boolean = False

    ''' <summary>
    ''' Order matters: Clear_Screen must run before Show_MixProduct, since it empties the grid that
    ''' Show_MixProduct then appends to. It also fills the mix labels that every button handler
    ''' checks.
    ''' </summary>
    Private Sub frmEntryMixProduct_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)
        Call Clear_Screen()
        Call Show_MixProduct()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Clear_Screen()
        lblMixCode.Text = _mixcode
        lblMixDesc.Text = _mixdesc
        txtItemCode.Text = ""
        lblItemDesc.Text = ""
        txtQtyCS.Text = ""
        ComboUnit.DataSource = Nothing
        dgProduct.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Each call replaces dsData and appends one grid row per MixItem record, in the order
    ''' returned, after any rows already present. Both QtyCS and Qty are loaded as stored, but only
    ''' Qty is written back on save.
    ''' </summary>
    Private Sub Show_MixProduct()
        Try

            dsData = New DataSet

            ProdObj.Select_MixProduct(dsData, _mixcode)

            Dim RowIdx As Short = 0
            For Each dr In dsData.Tables("MixItem").Rows
                With dgProduct
                    RowIdx = .Rows.Count
                    .Rows.Insert(RowIdx)
                    .Rows(RowIdx).Cells("ColCode").Value = CV.String(dr.Item("ItemCode"))
                    .Rows(RowIdx).Cells("ColDesc").Value = CV.String(dr("ItemDesc"))
                    .Rows(RowIdx).Cells("ColQtyCS").Value = CV.Integer(dr.Item("QtyCS"))
                    .Rows(RowIdx).Cells("ColUnitName").Value = CV.String(dr("UnitName"))
                    .Rows(RowIdx).Cells("ColQty").Value = CV.Integer(dr.Item("Qty"))
                    .Rows(RowIdx).Cells("ColUnitCode").Value = CV.String(dr("UnitCode"))
                    .Rows(RowIdx).Cells("ColUnitFactor").Value = CV.String(dr("UnitFactor"))
                End With
                ' DoEvents lets the form repaint and respond while many rows load.
                Application.DoEvents()
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_MixProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLookupItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupItem.Click
        ' Empty mix labels mean no mix code or description was set before the form was shown, and
        ' every editing handler refuses to act in that case.
        If lblMixCode.Text = "" OrElse lblMixDesc.Text = "" Then
            Dim wordingStr As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(wordingStr), "Mix", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try

            Dim FormLookup As New frmLookupProduct
            With FormLookup
                ' The current text is passed as LookupFor so the lookup starts from what the user
                ' typed. The chosen code then goes through the same trim, upper-case, name and
                ' unit load as pressing Enter.
                .Tag = "Product"
                .LookupFor = txtItemCode.Text
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtItemCode.Text = .LookupSelected
                    If txtItemCode.TextLength > 0 Then
                        txtItemCode.Text = txtItemCode.Text.Trim.ToUpper
                        lblItemDesc.Text = ProdObj.GetProductName(txtItemCode.Text)
                        UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, txtItemCode.Text)
                        txtQtyCS.Focus()
                    Else
                        txtItemCode.Focus()
                    End If
                End If
                ' The lookup form is disposed whether or not the user picked an item.
                .Dispose()
                .Close()
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAddItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        If lblMixCode.Text = "" OrElse lblMixDesc.Text = "" Then
            Dim wordingStr As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(wordingStr), "Mix", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try

            ' With no unit list loaded, SelectedValue is Nothing and this line throws. The list is
            ' cleared after each add, so this is the case until a new lookup. The Catch below
            ' shows the message and nothing is added.
            Dim UnitCode = ComboUnit.SelectedValue.ToString
            Dim UnitName = ComboUnit.Text.ToString

            ' Assigning Nothing gives these Doubles a value of zero. UnitFactorRet is the
            ' multiplier for ColQty, so a factor left at zero stores a quantity of zero.
            Dim UnitFactorRet As Double = Nothing
            Dim UnitInfoRet1 As Double = Nothing
            Dim UnitInfoRet2 As Double = Nothing
            'Check UnitFactor from UnitBO
            UnitBO_Obj.GetItemUnitInfo(Invoice.Use_PriceList_No, UnitCode, txtItemCode.Text, UnitName, UnitFactorRet, UnitInfoRet1, UnitInfoRet2)
            '==============================================================================================

            '-- dupicate item code
            Dim RowIdx As Short = -1
            With dgProduct
                Dim row As DataGridViewRow
                ' A code already in the grid reuses that row, so adding it again overwrites its
                ' quantity and unit instead of adding a second line. The match is exact and
                ' case-sensitive; codes entered by lookup or Enter are upper-cased first.
                For Each row In dgProduct.Rows
                    If txtItemCode.Text.ToString().Equals(row.Cells("ColCode").Value.ToString()) Then
                        RowIdx = row.Index
                        Exit For
                    End If
                    Application.DoEvents()
                Next
                '--
                If RowIdx = -1 Then RowIdx = .Rows.Count : .Rows.Insert(RowIdx)
                .Rows(RowIdx).Cells("ColCode").Value = txtItemCode.Text
                .Rows(RowIdx).Cells("ColDesc").Value = lblItemDesc.Text
                .Rows(RowIdx).Cells("ColQtyCS").Value = CV.Integer(txtQtyCS.Text)
                ' Example: 3 in the quantity box with a unit factor of 12 stores 3 in ColQtyCS and
                ' 36 in ColQty.
                .Rows(RowIdx).Cells("ColQty").Value = CV.Integer(txtQtyCS.Text) * UnitFactorRet
                .Rows(RowIdx).Cells("ColUnitName").Value = UnitName
                .Rows(RowIdx).Cells("ColUnitCode").Value = UnitCode
                .Rows(RowIdx).Cells("ColUnitFactor").Value = UnitFactorRet
            End With

            '--- Clear Entry item
            txtItemCode.Text = ""
            ' Clearing the entry fields, including the unit list, means the next add needs a fresh
            ' lookup or Enter before a unit can be read.
            lblItemDesc.Text = ""
            txtQtyCS.Text = ""
            ComboUnit.DataSource = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If lblMixCode.Text = "" OrElse lblMixDesc.Text = "" Then
            Dim wordingStr As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(wordingStr), "Mix", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' With an empty grid there is no current row to remove.
        If dgProduct.RowCount = 0 Then
            Dim wordingStr As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(wordingStr), "Product", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            With dgProduct
                ' Only the row holding the current cell is removed, one per click.
                If .CurrentRow.Index >= 0 Then
                    .Rows.RemoveAt(.CurrentRow.Index)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnRemove", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If lblMixCode.Text = "" OrElse lblMixDesc.Text = "" Then
            Dim wordingStr As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(wordingStr), "Mix", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The wait cursor is put back in Finally whether the save commits, rolls back or throws.
        Cursor.Current = Cursors.WaitCursor
        result = False
        Try
            ' All writes share one transaction: the stored list for this mix code is deleted and
            ' rebuilt from the grid. A row removed from the grid therefore leaves storage only
            ' when the transaction commits.
            ProdObj.BEGIN_TRANS()
            result = ProdObj.Delete_MixProduct(_mixcode)
            Dim d As Product.MixItem
            For Each dgr As DataGridViewRow In dgProduct.Rows
                d = New Product.MixItem
                ' Each row is saved from ColCode, ColQty, ColUnitCode and ColUnitFactor. ColQtyCS
                ' and ColUnitName are not written, so the saved quantity is the one already
                ' multiplied by the unit factor.
                d.IsRecord = False
                d.MixCode = Me._mixcode
                d.ItemCode = CV.String(dgr.Cells("ColCode").Value)
                d.Qty = CV.Integer(dgr.Cells("ColQty").Value)
                d.UnitCode = CV.String(dgr.Cells("ColUnitCode").Value)
                d.UnitFactor = CV.Double(dgr.Cells("ColUnitFactor").Value)
                ' Save_MixProduct is called before AndAlso tests result, so every row is still
                ' attempted after an earlier failure.
                result = ProdObj.Save_MixProduct(d) AndAlso result

                Application.DoEvents()
            Next
            ' result is True only when the delete and every insert made before this point succeeded.
            If result Then
                ProdObj.COMMIT_TRANS()
                ' Setting DialogResult closes the modally shown form and reports OK to the caller.
                ' On rollback the form stays open with the grid unchanged, so the user can retry.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                ProdObj.ROLLBACK_TRANS()
            End If
        Catch ex As Exception
            ' Any exception during the delete or an insert also undoes the whole transaction.
            ProdObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Cancel closes the form without writing, so grid edits made since load are discarded.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Pressing Enter (character 13) performs the same lookup as the lookup button: upper-case the
    ''' code, fetch its name, load its units and move focus to quantity. Any exception here clears
    ''' the name and units and is shown in a message.
    ''' </summary>
    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                Case 13
                    If txtItemCode.TextLength > 0 Then
                        txtItemCode.Text = txtItemCode.Text.Trim.ToUpper
                        lblItemDesc.Text = ProdObj.GetProductName(txtItemCode.Text)
                        UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, txtItemCode.Text)
                        txtQtyCS.Focus()
                    Else
                        ' Enter on an empty box clears the item name but leaves the unit list as
                        ' it was.
                        lblItemDesc.Text = ""
                        txtItemCode.Focus()
                    End If
            End Select

        Catch ex As Exception
            lblItemDesc.Text = ""
            ComboUnit.DataSource = Nothing
            MessageBox.Show(ex.Message, "txtItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub txtItemCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged

    End Sub
End Class
