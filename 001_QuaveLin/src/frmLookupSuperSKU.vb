''' <summary>
''' Dialog for choosing a super SKU row from a product list. Before showing it, the caller sets
''' ItemCode and SuperSKU_Only, which Load passes to ProductObj to fill the "SuperSKU" table in
''' dsData. The grid is bound to that table's DefaultView, so typing a keyword narrows the rows in
''' place without querying again. Select or a double-click copies the current row's codes into
''' fields the caller reads back through Select_SuperSKU and Select_ItemCode, and sets DialogResult
''' to close the dialog.
''' </summary>
Public Class frmLookupSuperSKU

    Private ProductObj As New Product
    Private dsData As DataSet

    ''' <summary>
    ''' Filled only by btnSelect_Click, so both stay Nothing after a cancel.
    ''' </summary>
    Private _selected_supersku As String
    Private _selected_itemcode As String

    ''' <summary>
    ''' Read once during Load, so setting these properties after the form is shown has no effect on
    ''' the list.
    ''' </summary>
    Private _supersku_only As Boolean = False
    Private _itemcode As String = ""
    Private _supersku As String = ""

#Region "Property"

    Friend ReadOnly Property Select_SuperSKU() As String
        Get
            Return _selected_supersku
        End Get
    End Property
    Friend ReadOnly Property Select_ItemCode() As String
        Get
            Return _selected_itemcode
        End Get
    End Property
    Friend WriteOnly Property SuperSKU_Only() As Boolean
        Set(ByVal value As Boolean)
            _supersku_only = value
        End Set
    End Property
    Friend WriteOnly Property ItemCode() As String
        Set(ByVal value As String)
            _itemcode = value
        End Set
    End Property
    Friend WriteOnly Property SuperSKU() As String
        Set(ByVal value As String)
            _supersku = value
        End Set
    End Property

#End Region

    Private Sub frmLookupSuperSKU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait cursor covers the query run by Show_Product_SuperSKU and is reset once it
        ' returns.
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        Call Show_Product_SuperSKU()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Product_SuperSKU()
        Try
            dsData = New DataSet()

            Call ProductObj.Select_Product_SuperSKU_Include_Current_Item(dsData, _itemcode, _supersku_only)

            ' Binding to the DefaultView lets the RowFilter set in txtKeyword_TextChanged refilter
            ' the grid directly.
            Me.ProductGrid.DataSource = dsData.Tables("SuperSKU").DefaultView

        Catch ex As Exception
            ' On failure the error is shown and the grid is left unbound.
            MessageBox.Show(ex.Message, "Show_Product_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try

            If Me.ProductGrid.Rows.Count > 0 Then

                ' Cells are read by column name from the grid's current row, so the filtered view
                ' decides which row is used.
                _selected_supersku = Me.ProductGrid("ColSuperSKU", Me.ProductGrid.CurrentRow.Index).Value.ToString()
                _selected_itemcode = Me.ProductGrid("ColItemCode", Me.ProductGrid.CurrentRow.Index).Value.ToString()

                If _selected_supersku.Trim = "" Then

                    If _selected_itemcode.Trim = "" Then

                        Dim msg As String = "At least one item must be selected."
                        ' The message passes through LanguageRM for translation, and the sub
                        ' returns without setting DialogResult, so the dialog stays open.
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                        Exit Sub
                    End If

                    DialogResult = DialogResult.OK

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub txtKeyword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKeyword.TextChanged
        Try
            ' An empty keyword gives LIKE '**', which matches every row whose ItemCode or ItemDesc
            ' is not null.
            dsData.Tables("SuperSKU").DefaultView.RowFilter = " ItemCode LIKE '*" + txtKeyword.Text.Trim + "*' OR ItemDesc LIKE '*" + txtKeyword.Text.Trim + "*'"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ProductGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ProductGrid.CellContentClick

    End Sub

    Private Sub ProductGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductGrid.DoubleClick
        Try
            ' PerformClick runs the same checks and selection as the Select button.
            Me.btnSelect.PerformClick()
        Catch ex As Exception

        End Try
    End Sub
End Class
