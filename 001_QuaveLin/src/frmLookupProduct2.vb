' Runs a modal product picker: the caller sets the case, class, category and super-SKU options
' before the form loads. LoadProductData picks one Product query from those options and binds the
' returned table to the grid, and the keyword box then narrows that table's default view. Ticks
' are changed by cell clicks or the select-all box, and Check_Selected_Rows recounts them for the
' status label. On OK, Selected_Product turns the ticked rows into a comma-joined code list, a
' single ItemCode or the word ALL, which the caller reads back once DialogResult is OK.
Imports QuaveLin.Constants.Common
Imports QuaveLin.CommonValidation
Imports QuaveLin.mFunction
Imports QuaveLin.CriteriaType


Public Class frmLookupProduct2
    Inherits Form

    ''' <summary>
    ''' Holds a value only when exactly one row was ticked at the last OK, because btnOK_Click
    ''' clears it before Selected_Product runs.
    ''' </summary>
    Private _itemcode As String
    Public Property IsCase() As Boolean
        Get
            Return _iscase
        End Get
        Set(ByVal value As Boolean)
            _iscase = value
        End Set
    End Property
    Public Property ItemCode() As String
        Get
            Return _itemcode
        End Get
        Set(ByVal Value As String)
            _itemcode = Value
        End Set
    End Property

    Dim _iscase As Boolean

    Dim _categorycode As String
    Public Property CategoryCode() As String
        Get
            Return _categorycode
        End Get
        Set(ByVal Value As String)
            _categorycode = Value
        End Set
    End Property
    Dim _newItemCode As String = ""
    Public Property NewItemCode() As String
        Get
            Return _newItemCode
        End Get
        Set(ByVal value As String)
            _newItemCode = value
        End Set
    End Property
    ''' <summary>
    ''' An empty value means no class filter; together with CategoryCode it decides which lookup
    ''' query LoadProductData runs.
    ''' </summary>
    Dim _classcode As String = ""
    Friend WriteOnly Property ClassCode() As String
        Set(ByVal value As String)
            _classcode = value
        End Set
    End Property
    ''' <summary>
    ''' Rebuilt from scratch on every OK attempt from the rows ticked at that moment.
    ''' </summary>
    Dim _selected_itemcode As String = ""
    Friend ReadOnly Property Selected_ItemCode() As String
        Get
            Return _selected_itemcode
        End Get
    End Property
    Dim _count_itemcode As Integer = 0
    Friend ReadOnly Property Count_Itemcode() As Integer
        Get
            Return _count_itemcode
        End Get
    End Property
    ''' <summary>
    ''' Passed unchanged into whichever Product query LoadProductData calls.
    ''' </summary>
    Dim _supersku As Boolean = False
    Friend WriteOnly Property SuperSKU() As Boolean
        Set(ByVal value As Boolean)
            _supersku = value
        End Set
    End Property
    Dim ProdObj As New Product
    ''' <summary>
    ''' The grid is bound to this table, so the grid shows its DefaultView and the keyword RowFilter
    ''' changes which rows the grid holds.
    ''' </summary>
    Dim dt As New DataTable
    Private SelectAll As Boolean = False
    Private SelectByGrid As Boolean = False
    ''' <summary>
    ''' Case mode overrides class and category. Otherwise both codes choose the combined query, one
    ''' code chooses its own query, and neither chooses the plain lookup. For example, a ClassCode
    ''' of X with no CategoryCode calls GetProductForLookup_Class.
    ''' </summary>
    Private Sub LoadProductData()
        If _iscase Then
            dt = ProdObj.GetProductIsCase(_supersku)
        Else

            ' CategoryCode has no initial value, but VB string comparison treats Nothing as equal
            ' to an empty string, so an unset code counts as no filter here.
            If _classcode <> "" AndAlso _categorycode <> "" Then
                dt = ProdObj.GetProductForLookup(_classcode, _categorycode, _supersku)
            ElseIf _classcode <> "" Then
                dt = ProdObj.GetProductForLookup_Class(_classcode, _supersku)
            ElseIf _categorycode <> "" Then
                dt = ProdObj.GetProductForLookup_Category(_categorycode, _supersku)
            Else
                dt = ProdObj.GetProductForLookup(_supersku)
            End If
        End If
        Me.ProductGrid.DataSource = dt

        ' This label shows the unfiltered count; the keyword handler later rewrites it with the
        ' filtered view's count.
        Me.lblTotalRows.Text = "Rows : " & dt.Rows.Count


    End Sub
    ''' <summary>
    ''' The query runs here, so every filter property must be set before the form is shown.
    ''' </summary>
    Private Sub frmLookupProduct2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call LanguageRM.Set_Language(Me)
        LoadProductData()
        Me.lblSelectedRows.Text = "0"

    End Sub

    Private Sub txtKeyword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKeyword.TextChanged
        Try
            ' EscapeLikeValue doubles quotes and brackets the LIKE wildcards, and the keyword is
            ' matched anywhere in ItemCode or ItemDesc.
            dt.DefaultView.RowFilter = " ItemCode LIKE '*" & EscapeLikeValue(Me.txtKeyword.Text.Trim()) & "*' OR ItemDesc LIKE '*" & EscapeLikeValue(Me.txtKeyword.Text.Trim()) & "*'"
            Me.lblTotalRows.Text = "Rows : " & dt.DefaultView.Count
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub txtKeyword_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKeyword.KeyDown
        If e.KeyCode = Keys.Down Then
            ProductGrid.Focus()
        End If
    End Sub


    Private Sub ProductGrid_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles ProductGrid.CellBeginEdit
    End Sub
    Sub Check_Selected_Rows()
        Dim iSelectedRows, iTotalRows As Integer, iUnSelectedRows As Integer
        Try
            iSelectedRows = 0
            iTotalRows = 0
            ' Counts the grid's rows, so rows hidden by the keyword filter are not included; three
            ' ticked out of ten visible shows "3 / 10".
            For i As Integer = 0 To ProductGrid.RowCount - 1
                'Check values True / False of ColCheck
                iTotalRows += 1
                If Not CV.Boolean(ProductGrid.Item(0, i).Value) Then
                    iUnSelectedRows += 1
                Else
                    iSelectedRows += 1
                End If
            Next
            Me.lblSelectedRows.Text = iSelectedRows & " / " & iTotalRows
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Check_Selected_Rows")
        End Try
    End Sub

    Private Sub ProductGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductGrid.Click
    End Sub

    Private Sub ProductGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ProductGrid.KeyDown
        ' Marking Enter as handled stops the grid from moving to the next row when the user
        ' presses it.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row confirms the dialog the same way as the OK button. Setting
    ''' DialogResult closes the modal form and returns OK to the caller.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductGrid.DoubleClick, btnOK.Click
        Try
            If ProductGrid.Rows.Count > 0 Then
                ' Cleared first so ItemCode reports a code only when this OK ends with exactly one
                ' ticked row.
                _itemcode = ""
                Selected_Product()
                If _selected_itemcode.Length > 0 Then
                    Me.DialogResult = DialogResult.OK
                Else
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one item must be selected."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmLookupProduct2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character codes 13 and 27 are Enter and Escape, routed to the OK and Cancel handlers.
        If Asc(e.KeyChar) = 13 Then
            Call btnOK_Click(Me, System.EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = 27 Then
            Call btnCancel_Click(Me, System.EventArgs.Empty)
        End If
    End Sub
    ''' <summary>
    ''' Returns False at the first unticked row and True when every row is ticked, including for an
    ''' empty grid. DoEvents lets the window keep processing messages during the loop.
    ''' </summary>
    Private Function Selected_All() As Boolean
        Try
            For i As Integer = 0 To ProductGrid.RowCount - 1
                If Not CV.Boolean(ProductGrid.Item("ColChecked", i).Value) Then
                    Return False
                End If

                Application.DoEvents()
            Next
            Return True
        Catch ex As Exception
            Selected_All = False
            MessageBox.Show(ex.Message, "Selected_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Walks the visible grid rows, appends each ticked row's ColItemCode value after passing it
    ''' through CSQ, and trims the final comma. For example, if CSQ yields X and Y for two ticked
    ''' rows, the list builds as X,Y, and then the trailing comma is removed. The list is then
    ''' copied to NewItemCode and, for a single pick, to ItemCode, with single quotes stripped.
    ''' </summary>
    Private Function Selected_Product() As Boolean
        Try
            _selected_itemcode = ""
            _count_itemcode = 0
            For i As Integer = 0 To ProductGrid.RowCount - 1
                If CV.Boolean(ProductGrid.Item("ColChecked", i).Value) Then
                    _selected_itemcode += CSQ(ProductGrid.Item("ColItemCode", i).Value)
                    _selected_itemcode += ","
                    _count_itemcode += 1
                End If
                Application.DoEvents()
            Next
            If _selected_itemcode.EndsWith(",") Then
                _selected_itemcode = _selected_itemcode.Substring(0, _selected_itemcode.Length - 1)
            End If
            ' With exactly one ticked row the list holds a single code, so it also becomes
            ' ItemCode.
            If _count_itemcode = 1 Then
                _itemcode = _selected_itemcode.Replace("'", "")
            End If
            ' The caller receives "ALL" instead of a list only when every product is ticked.
            If chbSelectAll.Checked AndAlso _count_itemcode = dt.Rows.Count Then

                ' The count is compared with dt.Rows.Count, the unfiltered table, so ALL is only
                ' possible when no keyword filter is hiding rows.
                Me._newItemCode = "ALL"
            Else
                Me._newItemCode = _selected_itemcode.Replace("'", "")
            End If
        Catch ex As Exception
            Selected_Product = False
            MessageBox.Show(ex.Message, "Selected_Product", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function
    Private Sub ProductGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ProductGrid.CellClick
        Try
            ' Any cell click toggles the first column of that row, whatever column was clicked.
            ' Unticking a row clears the select-all box. A header click gives row index -1, which
            ' throws, and the empty Catch ignores it.
            Dim oldval As Boolean = CBool(ProductGrid.Item(0, e.RowIndex).Value)
            ProductGrid.Item(0, e.RowIndex).Value = Not oldval
            If oldval Then
                Me.chbSelectAll.Checked = False
            End If
            Check_Selected_Rows()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ProductGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ProductGrid.CellContentClick

    End Sub

    Private Sub chbSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.CheckedChanged

    End Sub

    ''' <summary>
    ''' Copies the box's new state to every row the grid currently shows, then refreshes the
    ''' selected-rows label. This only happens while SelectByGrid is False.
    ''' </summary>
    Private Sub chbSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectAll.Click
        If Not SelectByGrid Then
            Try
                With ProductGrid
                    For i As Integer = 0 To .RowCount - 1
                        .Item("ColChecked", i).Value = chbSelectAll.Checked
                    Next
                End With
                Check_Selected_Rows()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub ProductGrid_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles ProductGrid.CellMouseClick
    End Sub

    Private Sub ProductGrid_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ProductGrid.CellEndEdit

    End Sub

    Private Sub ProductGrid_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ProductGrid.CellValueChanged

    End Sub

    Private Sub ProductGrid_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles ProductGrid.CellMouseUp
        Check_Selected_Rows()

    End Sub

    Private Sub ProductGrid_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles ProductGrid.CellStateChanged
        ' Recounting on every cell state change, as well as on mouse-up, keeps the selected-rows
        ' label in step with ticks made by keyboard or code.
        Check_Selected_Rows()
    End Sub

End Class
