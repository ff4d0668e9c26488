''' <summary>
''' A modal product picker with a checkable grid. On load it fills the class and category combos
''' into the shared dsProduct DataSet. After that, changes to the combos or the All checkboxes
''' reload that DataSet's Product table, and typing a keyword only filters the table's view. Select
''' gathers the ticked rows into Selected_ItemCode and Count_Itemcode, and fills ItemCode only when
''' exactly one row is ticked. _LoadedProduct stays False until both combos are bound, so the change
''' handlers don't query products while the form is loading.
''' </summary>
Public Class frmLookupProductChecked
    Dim _use_filter_class_category As Boolean
    ''' <summary>
    ''' Holds a single item code with its apostrophes stripped, set only when exactly one row was
    ''' ticked; otherwise it stays empty.
    ''' </summary>
    Dim _itemcode As String = ""
    ''' <summary>
    ''' Holds each ticked ItemCode passed through mFunction.CSQ, joined by commas with no trailing
    ''' comma.
    ''' </summary>
    Dim _selected_itemcode As String = ""
    Dim _count_itemcode As Integer = 0
    ''' <summary>
    ''' When True, this flag is passed as an extra argument to every product query in Show_Product.
    ''' </summary>
    Dim _itemcode_not_set_supersku As Boolean = False
    Dim ProductObj As New Product()

    Dim ClassObj As New ProductClass
    Dim CategoryObj As New Category()

    ''' <summary>
    ''' Holds the Class, Category and Product tables shared by the combos, the grid and the
    ''' selection logic.
    ''' </summary>
    Dim dsProduct As New DataSet
    ''' <summary>
    ''' Stays False while Load binds the combos, so that setting SelectedIndex there does not fire
    ''' product reloads against half-bound controls.
    ''' </summary>
    Dim _LoadedProduct As Boolean = False
    Friend WriteOnly Property Use_Filter_ClassCategory() As Boolean
        Set(ByVal value As Boolean)
            _use_filter_class_category = value
        End Set
    End Property
    Friend ReadOnly Property ItemCode() As String

        Get
            Return _itemcode

        End Get
    End Property


    Friend ReadOnly Property Selected_ItemCode() As String
        Get
            Return _selected_itemcode

        End Get
    End Property

    Friend ReadOnly Property Count_Itemcode() As Integer
        Get
            Return _count_itemcode

        End Get
    End Property
    Friend WriteOnly Property ItemNotSetSuperSKU() As Boolean
        Set(ByVal value As Boolean)
            _itemcode_not_set_supersku = value

        End Set
    End Property

    ''' <summary>
    ''' Fills only the combos. Products are first loaded by a later combo or checkbox change.
    ''' </summary>
    Private Sub frmLookupProductChecked_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)

        Show_Class()
        Show_Category()
        _LoadedProduct = True
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Show_Class()

        Try
            ' Tables("Class") is Nothing before the first fill, so the clear is wrapped in its own
            ' Try and a failure is ignored.
            dsProduct.Tables("Class").Clear()

        Catch ex As Exception
        End Try
        Try
            ClassObj.Select_Class_Combo(dsProduct)
            With cboClass
                .DisplayMember = "ClassName"
                .ValueMember = "ClassCode"
                .DataSource = dsProduct.Tables("Class").DefaultView
                ' This throws when the query returns no rows, and the error is shown in a message
                ' box.
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Class", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub

    Private Sub Show_Category()


        Try
            dsProduct.Tables("Category").Clear()

        Catch ex As Exception
        End Try
        Try
            CategoryObj.Select_Category_Combo(dsProduct)
            With cboCategory
                .DisplayMember = "CategoryName"
                .ValueMember = "CategoryCode"
                .DataSource = dsProduct.Tables("Category").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Category", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    Private Sub Filter_Category()

        Try
            ' Keeps the categories whose ClassCode matches the selected class, plus the row with
            ' the fixed ClassCode literal, which passes the filter whatever the class. Errors are
            ' ignored, for example when no class is selected.
            Dim strFilter As String = " ClassCode LIKE " & mFunction.CSQ(cboClass.SelectedValue.ToString) & " OR ClassCode = ' #0Select'"
            dsProduct.Tables("Category").DefaultView.RowFilter = strFilter
            ' Resetting the index here can also fire cboCategory_SelectedIndexChanged, which
            ' reloads products as well.
            cboCategory.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Show_Product()
        Cursor.Current = Cursors.WaitCursor

        Try
            dsProduct.Tables("Product").Clear()

        Catch ex As Exception
        End Try
        Try
            ' The two All checkboxes pick the query. Both ticked gives every product, only All
            ' Class filters by category, only All Category filters by class, and neither filters
            ' by both. For example, with All Class ticked and All Category unticked, only
            ' cboCategory's value is used.
            If _itemcode_not_set_supersku Then
                If chbAllClass.Checked AndAlso chbAllCategory.Checked Then
                    ProductObj.Select_Product_Check(dsProduct, _itemcode_not_set_supersku)
                ElseIf chbAllClass.Checked Then
                    ProductObj.Select_Product_ByCategory_Check(dsProduct, cboCategory.SelectedValue.ToString, _itemcode_not_set_supersku)
                ElseIf chbAllCategory.Checked Then
                    ProductObj.Select_Product_ByClass_Check(dsProduct, cboClass.SelectedValue.ToString, _itemcode_not_set_supersku)
                Else
                    ProductObj.Select_Product_Check(dsProduct, cboClass.SelectedValue.ToString, cboCategory.SelectedValue.ToString, _itemcode_not_set_supersku)
                End If

            Else
                If chbAllClass.Checked AndAlso chbAllCategory.Checked Then
                    ProductObj.Select_Product_Check(dsProduct)
                ElseIf chbAllClass.Checked Then
                    ProductObj.Select_Product_ByCategory_Check(dsProduct, cboCategory.SelectedValue.ToString)
                ElseIf chbAllCategory.Checked Then
                    ProductObj.Select_Product_ByClass_Check(dsProduct, cboClass.SelectedValue.ToString)
                Else
                    ProductObj.Select_Product_Check(dsProduct, cboClass.SelectedValue.ToString, cboCategory.SelectedValue.ToString)
                End If
            End If
            ProductGrid.DataSource = dsProduct.Tables("Product").DefaultView
            ' RowCount is read after binding, so an active keyword RowFilter on the view lowers
            ' the count shown.
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & ProductGrid.RowCount.ToString("###0") & "  " & LanguageRM.Get_Language("Record(s).")
            _LoadedProduct = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub Filter_Product_Text()

        Try

            ' Builds the same keyword filter as txtKeyword_TextChanged, matching the text anywhere
            ' in ItemCode or ItemDesc.
            dsProduct.Tables("Product").DefaultView.RowFilter = " ItemCode LIKE '*" & EscapeFilterText(txtKeyword.Text.Trim) & "*' OR ItemDesc LIKE '*" & EscapeFilterText(txtKeyword.Text.Trim) & "*'"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Makes user text literal inside a DataView LIKE pattern. Wildcard and bracket characters are
    ''' wrapped in brackets, and apostrophes are doubled so they cannot end the quoted literal. For
    ''' example, "50%'s" becomes "50[%]''s".
    ''' </summary>
    Private Function EscapeFilterText(ByVal text As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In text
            Select Case c
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' A class change first narrows the category list and then reloads the products for the new
    ''' class.
    ''' </summary>
    Private Sub cboClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboClass.SelectedIndexChanged
        If _LoadedProduct = True Then
            Try
                Filter_Category()
                Show_Product()
            Catch
            End Try
        End If

    End Sub

    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        If _LoadedProduct = True Then
            Try
                Show_Product()
            Catch
            End Try
        End If

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' With an empty grid the button does nothing. With rows but no ticks, it warns and
            ' leaves the dialog open.
            If ProductGrid.Rows.Count > 0 Then
                Selected_Product()
                If _count_itemcode = 0 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Product", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                ' Setting DialogResult closes the modal form, so the caller can then read the
                ' three output properties.
                Me.DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Function Selected_Product() As Boolean
        Selected_Product = False
        Try
            ' The outputs are reset on each call so that repeated Select clicks don't add to
            ' earlier results.
            _itemcode = ""
            _selected_itemcode = ""
            _count_itemcode = 0
            Dim i As Integer = 0
            ' The ticks are read from the loaded table, not the grid, so a ticked row hidden by
            ' the keyword RowFilter is still returned. ColChecked and ColItemCode are bound to
            ' its UseChecked and ItemCode columns.
            For i = 0 To dsProduct.Tables("Product").Rows.Count - 1
                If CV.Boolean(dsProduct.Tables("Product").Rows(i)("UseChecked")) Then
                    _selected_itemcode &= mFunction.CSQ(CStr(dsProduct.Tables("Product").Rows(i)("ItemCode")))
                    _selected_itemcode &= ","
                    _count_itemcode += 1
                End If
                ' Lets the UI process messages while large tables are scanned.
                Application.DoEvents()
            Next
            ' With three ticked rows, the list holds three entries with the trailing comma
            ' removed, the count is 3, and _itemcode stays empty.
            If _selected_itemcode.EndsWith(",") Then
                _selected_itemcode = _selected_itemcode.Substring(0, _selected_itemcode.Length - 1)
            End If

            If _count_itemcode = 1 Then
                ' For exactly one tick, the single list entry with every apostrophe removed
                ' becomes the plain item code.
                _itemcode = _selected_itemcode.Replace("'", "")
            End If
        Catch ex As Exception
            Selected_Product = False
            MessageBox.Show(ex.Message, "Selected_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub chbAllClass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllClass.CheckedChanged
        Try
            ' The class combo is disabled because its value is ignored by Show_Product while All
            ' Class is ticked.
            cboClass.Enabled = Not chbAllClass.Checked
            ' Ticking All Class also ticks All Category. The reload happens in chbAllCategory's
            ' handler when its state changes, and here when it is already the same.
            If chbAllCategory.Checked = chbAllClass.Checked Then
                If _LoadedProduct = True Then Show_Product()
            Else
                chbAllCategory.Checked = chbAllClass.Checked
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbAllClass", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub chbAllCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllCategory.CheckedChanged
        Try
            ' Unlike the class handler, this reloads even before _LoadedProduct is set.
            cboCategory.Enabled = Not chbAllCategory.Checked
            Show_Product()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbAllCategory", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub chbSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.CheckedChanged

    End Sub

    ''' <summary>
    ''' Sets column 0 of every row visible in the grid to the box's state. Rows hidden by the
    ''' keyword filter keep their old ticks, yet Selected_Product still returns them. Because this
    ''' runs on Click rather than CheckedChanged, setting Checked to False from
    ''' ProductGrid_CellClick does not untick every row.
    ''' </summary>
    Private Sub chbSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectAll.Click
        Try
            Dim i As Integer = 0
            For i = 0 To ProductGrid.RowCount - 1
                ProductGrid.Item(0, i).Value = chbSelectAll.Checked

            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtKeyword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKeyword.TextChanged
        Try

            ' The filter runs on each keystroke and changes only the view, so ticks on rows it
            ' hides are kept in the table.
            dsProduct.Tables("Product").DefaultView.RowFilter = " ItemCode LIKE '*" & EscapeFilterText(txtKeyword.Text.Trim) & "*' OR ItemDesc LIKE '*" & EscapeFilterText(txtKeyword.Text.Trim) & "*'"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Applies the same keyword filter as txtKeyword_TextChanged, but shows errors in a
            ' message box instead of ignoring them.
            dsProduct.Tables("Product").DefaultView.RowFilter = " ItemCode LIKE '*" & EscapeFilterText(txtKeyword.Text.Trim) & "*' OR ItemDesc LIKE '*" & EscapeFilterText(txtKeyword.Text.Trim) & "*'"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ProductGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ProductGrid.CellClick
        Try
            ' A click on any cell of a row toggles that row's tick in column 0. A header click
            ' gives RowIndex -1, which throws and is ignored.
            Dim checked As Boolean = CBool(ProductGrid.Item(0, e.RowIndex).Value)
            ProductGrid.Item(0, e.RowIndex).Value = Not checked
            ' Unticking a row also clears the Select All box, and only this row changes.
            If checked Then
                chbSelectAll.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub ProductGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ProductGrid.CellContentClick

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
End Class
