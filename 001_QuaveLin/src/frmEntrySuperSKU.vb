''' <summary>
''' Maintains the product membership of one Super SKU: the user picks a Super SKU, edits the list of
''' products attached to it in a grid, and saves the list back in one transaction. Picking a Super
''' SKU through the lookup fills _supersku and loads its products into dsData, whose "Product" table
''' backs dgProduct. Adding and removing products change only that in-memory table and set
''' _modified_mode. Save_Product_SuperSKU then writes the whole table in one pass. Button
''' availability comes from Clear_Screen and then Set_Permission, in that order, both on load and
''' after each lookup.
''' </summary>
Public Class frmEntrySuperSKU

    Private _GroupID As String
    Private _TaskID As String

    Private _supersku As String = ""
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    Private ProductObj As New Product

    ''' <summary>
    ''' Holds the "Product" table bound to dgProduct. It is replaced on every Show_Product, so
    ''' adding products only works after a Super SKU has been looked up.
    ''' </summary>
    Private dsData As New DataSet

    ''' <summary>
    ''' Set by any add or remove and cleared only after a successful save. btnClose reads it to
    ''' decide whether to ask about saving.
    ''' </summary>
    Private _modified_mode As Boolean = False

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

    Friend Property SuperSKU() As String
        Get
            Return _supersku
        End Get
        Set(ByVal Value As String)
            _supersku = Value
        End Set
    End Property

    Private Sub frmEntrySuperSKU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Me.Clear_Screen()
        Call LanguageRM.Set_Language(Me)
        Call Set_Permission()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Clear_Screen()
        Try
            btnSave.Enabled = False
            btnAddProduct.Enabled = False
            btnRemoveProduct.Enabled = False
            Me.lblSuperSKU.Text = ""
            Me.lblSuperSKUDesc.Text = ""

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Clear_Screen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The four admin group names fall into an empty case, so for them the buttons keep whatever
    ''' state they already had. Create or Modify rights enable Save and Add, while Delete rights
    ''' alone control Remove.
    ''' </summary>
    Private Sub Set_Permission()
        Try
            ' Runs for every group, admins included, because it sits before the Select Case.
            rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
            With rGroupPermission
                Select Case Login_Account.GroupID.ToLower.Trim
                    Case "melvero", "admin", "administrator", "administrators"
                        'Nothing
                    Case Else
                        If Not (.Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow) Then
                            btnSave.Enabled = False
                            btnAddProduct.Enabled = False
                        Else
                            btnSave.Enabled = True
                            btnAddProduct.Enabled = True
                        End If

                        If .Deleted = RecordPermission.Allow Then
                            btnRemoveProduct.Enabled = True
                        Else
                            btnRemoveProduct.Enabled = False
                        End If
                End Select
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Set_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_SuperSKU()
        Try
            Call ProductObj.Get_Product_SuperSKU(_supersku)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces dsData with a fresh DataSet before filling it, so the grid never shows rows left
    ''' over from a previous Super SKU.
    ''' </summary>
    Private Sub Show_Product()
        Try
            dsData = New DataSet
            Call ProductObj.Select_Product_By_SuperSKU(dsData, _supersku)
            Me.dgProduct.DataSource = dsData.Tables("Product").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLookupSuperSKU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSuperSKU.Click
        Try
            Dim frmNew As New frmLookupSuperSKU

            ' Only an OK result changes the current Super SKU. Any other result leaves the screen
            ' as it was.
            If frmNew.ShowDialog = Windows.Forms.DialogResult.OK Then
                _supersku = frmNew.Select_ItemCode
                lblSuperSKU.Text = _supersku

                Me.lblSuperSKUDesc.Text = ProductObj.GetProductName(Me.lblSuperSKU.Text.Trim)

                Call Show_Product()
                ' The three buttons are enabled first and Set_Permission runs after, so non-admin
                ' users end up with only what their rights allow. Admin groups keep all three
                ' enabled.
                btnAddProduct.Enabled = True
                btnRemoveProduct.Enabled = True
                btnSave.Enabled = True
                Call Set_Permission()

            End If
            frmNew.Dispose()
            frmNew.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAddProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddProduct.Click
        Try
            Dim frmNew As New frmLookupProductChecked

            With frmNew
                ' Sets ItemNotSetSuperSKU on the lookup before ShowDialog runs.
                .ItemNotSetSuperSKU = True
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Call Add_Multiple_ItemCode(.Selected_ItemCode)
                    _modified_mode = True
                End If
            End With

            frmNew.Dispose()
            frmNew.Close()
            frmNew = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAddProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRemoveProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveProduct.Click
        ' An empty grid is rejected before the loop, which would otherwise size rowList with a
        ' bound of -1.
        If Me.dgProduct.RowCount = 0 Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Product", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            Dim rowId As String
            ' rowList has one slot per grid row, indexed by the row's position. Slots for
            ' unchecked rows stay Nothing, and the CV.String test below skips them.
            Dim rowList(Me.dgProduct.RowCount - 1) As String

            ' Item codes are collected first and rows removed afterwards. The grid is bound to the
            ' table's DefaultView, so removing rows during this loop would shift the row indexes
            ' it reads.
            For i As Integer = 0 To Me.dgProduct.RowCount - 1
                If CBool(Me.dgProduct.Item("ColChecked", i).Value) = True Then
                    rowId = Me.dgProduct.Item("ColItemCode", i).Value.ToString
                    rowList(i) = rowId
                End If

                System.Windows.Forms.Application.DoEvents()
            Next

            For Each li As String In rowList
                If CV.String(li) <> "" Then
                    ' Matches by item code, so every table row with that code is removed, not just
                    ' the checked grid row.
                    Dim rowDT() As DataRow = dsData.Tables("Product").Select("ItemCode = " & CSQ(li))
                    For Each r As DataRow In rowDT
                        With dsData.Tables("Product")
                            .Rows.Remove(r)
                            ' AcceptChanges commits the table's pending state after each removal.
                            .AcceptChanges()
                        End With
                        System.Windows.Forms.Application.DoEvents()
                    Next
                End If

                System.Windows.Forms.Application.DoEvents()
            Next

            _modified_mode = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnRemoveProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function Add_Multiple_ItemCode(ByVal strItemCode As String) As Boolean
        Try
            Dim dsItem As New DataSet

            Call ProductObj.Select_Product_ByItemCode(dsItem, strItemCode)

            Dim rowDT As DataRow

            ' Item codes already in the "Product" table are skipped, so adding is idempotent. For
            ' example, if the table holds A and the selection returns A and B, only B is appended.
            ' Only ItemCode and ItemDesc are copied into the new row.
            For Each rItem As DataRow In dsItem.Tables("Item").Rows
                If dsData.Tables("Product").Select("ItemCode = " & CSQ(CStr(rItem("ItemCode")))).Length = 0 Then
                    rowDT = dsData.Tables("Product").NewRow
                    rowDT("ItemCode") = rItem("ItemCode")
                    rowDT("ItemDesc") = rItem("ItemDesc")
                    dsData.Tables("Product").Rows.Add(rowDT)
                End If
                System.Windows.Forms.Application.DoEvents()
            Next

            ' Re-binding makes the grid show the appended rows. On any error the function returns
            ' False after showing the message.
            Me.dgProduct.DataSource = dsData.Tables("Product").DefaultView

            Return True
        Catch ex As Exception
            Add_Multiple_ItemCode = False
            MessageBox.Show(ex.Message, "Add_Multiple_ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function Save_Product_SuperSKU() As Boolean
        Dim Success As Boolean = False

        Try
            Dim strProduct As String
            strProduct = ""
            ' Builds a comma-separated list of every item code, each wrapped by CSQ. For example,
            ' rows A and B give CSQ(A) & "," & CSQ(B) & ",", and the trailing comma is then cut
            ' off.
            For Each rowProduct As DataRow In dsData.Tables("Product").Rows
                strProduct += CSQ(CV.String(rowProduct("ItemCode")))
                strProduct += ","
                System.Windows.Forms.Application.DoEvents()
            Next

            If strProduct.EndsWith(",") = True Then
                strProduct = strProduct.Substring(0, strProduct.Length - 1)
            End If

            ' The clear and the updates share one transaction. Any False result or exception rolls
            ' all of them back, so a failed save leaves the stored membership as it was.
            ProductObj.BEGIN_TRANS()

            ProductObj.Clear_Product_SuperSKU(_supersku)

            ' An empty table still clears the membership and then calls Update_Product_SuperSKU
            ' with an empty second argument instead of the selected-list update.
            If strProduct.Trim <> "" Then
                Success = ProductObj.Update_Product_SuperSKU(_supersku, _supersku)
                Success = Success AndAlso ProductObj.Update_Product_SuperSKU_Selected(_supersku, strProduct)
            Else
                Success = ProductObj.Update_Product_SuperSKU(_supersku, "")
            End If

            ' The success message appears only on commit. A False result rolls back silently,
            ' while an exception also shows its message.
            If Success = True Then
                ProductObj.COMMIT_TRANS()
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                ProductObj.ROLLBACK_TRANS()
            End If

        Catch ex As Exception
            Success = False
            ProductObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Save_Product_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Success
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Requires both a code and a description. Because the description comes from
        ' GetProductName, a Super SKU whose name lookup returns empty cannot be saved.
        If Me.lblSuperSKU.Text.Trim = "" OrElse Me.lblSuperSKUDesc.Text.Trim = "" Then
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Super SKU", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            If Save_Product_SuperSKU() = True Then
                ' After a successful save, all three buttons are disabled and the grid table is
                ' emptied, but _supersku keeps its value. Errors from clearing the table are
                ' ignored.
                Me.Clear_Screen()
                _modified_mode = False

                Try
                    dsData.Tables("Product").Clear()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSave", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            If _modified_mode = True Then
                ' Cancel resets the form's DialogResult to None and returns. Yes goes through
                ' btnSave.PerformClick, so the label check and permission-based enabling of Save
                ' still apply. No continues without saving.
                Dim mRes As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                If mRes = Windows.Forms.DialogResult.Cancel Then
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                ElseIf mRes = Windows.Forms.DialogResult.Yes Then
                    btnSave.PerformClick()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnClose", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgProduct_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgProduct.CellClick
        Try
            ' Every click on any cell of a row flips the checkbox in column 0, which the Remove
            ' button reads as "ColChecked". A header click has RowIndex -1, and the resulting
            ' error is swallowed by the empty Catch.
            Dim isCheck As Boolean = CBool(Me.dgProduct.Item(0, e.RowIndex).Value)
            Me.dgProduct.Item(0, e.RowIndex).Value = Not (isCheck)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgProduct_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgProduct.CellContentClick

    End Sub
End Class
