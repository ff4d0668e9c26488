Imports VB = Microsoft.VisualBasic
Public Class frmSelectCustomerChecked
    ''' <summary>
    ''' Holds the result of Select_Customer_Filter; the grid binds to the default view of its
    ''' "Customer" table, so every search refills this same DataSet.
    ''' </summary>
    Dim dsData As New DataSet
    Public CustObj As New Customer
    Dim _custno As String
    ''' <summary>
    ''' Filled only by the select button as a comma-separated list of checked customer numbers, and
    ''' emptied on cancel, so callers read it through Selected_CustNo after the dialog closes.
    ''' </summary>
    Dim _selected_custno As String
    Public Property CustNo() As String
        Get
            Return _custno
        End Get
        Set(ByVal Value As String)
            _custno = Value
        End Set
    End Property
    Public Property Selected_CustNo() As String
        Get
            Return _selected_custno
        End Get
        Set(ByVal Value As String)
            _selected_custno = Value
        End Set
    End Property
    ''' <summary>
    ''' The grid is disabled while the query runs and re-enabled in Finally, so a failed search
    ''' still leaves it usable; the error is shown here rather than thrown.
    ''' </summary>
    Private Sub Show_Customer_Filter()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        dgCustomer.Enabled = False
        Try
            CustObj.Select_Customer_Filter(dsData, txtSearch.Text.Trim)
            dgCustomer.DataSource = dsData.Tables("Customer").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Customer_Filter", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            dgCustomer.Enabled = True
        End Try
    End Sub
    Private Sub frmSelectCustomerChecked_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call Set_Language(Me)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' With no rows in the grid nothing happens and DialogResult stays unset, so the dialog remains
    ''' open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim dgr As DataGridViewRow
        If dgCustomer.Rows.Count > 0 Then
            _selected_custno = ""
            For Each dgr In dgCustomer.Rows
                If CV.Bit(dgr.Cells("ColCheck").Value) = 1 Then
                    ' Each checked row adds its customer number passed through CSQ and then a
                    ' comma: checked rows X and Y give CSQ(X) & "," & CSQ(Y) & ",", and the
                    ' trailing comma is cut below.
                    _selected_custno += CSQ(CV.String(dgr.Cells("ColCustNo").Value))
                    _selected_custno += ","
                End If
            Next
            If _selected_custno.EndsWith(",") = True Then
                _selected_custno = _selected_custno.Substring(0, _selected_custno.Length - 1)
            End If
            ' Reached when no row was checked; the warning is shown and Exit Sub returns before
            ' DialogResult is set, keeping the dialog open for another try.
            If _selected_custno.Trim.Length = 0 Then
                MessageAlert.Show_NoHeader(Get_Language("Please select at least one item."), "Select Customer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' Setting DialogResult closes a modal dialog and hands OK back to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _selected_custno = ""
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Show_Customer_Filter reports its own errors, so anything that still escapes is ignored here.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Call Show_Customer_Filter()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        Try
            Select Case e.KeyCode
                ' Enter in the search box runs the same search as the button.
                Case Keys.Enter
                    btnSearch.PerformClick()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
    End Sub
    Private Sub chbSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.CheckedChanged
    End Sub
    ''' <summary>
    ''' Uses Click, not CheckedChanged, so assigning chbSelectAll.Checked from code (as the
    ''' cell-click handler does) does not re-check or clear every row.
    ''' </summary>
    Private Sub chbSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.Click
        Try
            With dgCustomer
                If .Rows.Count > 0 Then
                    For i As Integer = 0 To .RowCount - 1
                        .Item("ColCheck", i).Value = chbSelectAll.Checked
                    Next
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
    Private Sub dgCustomer_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCustomer.CellContentClick
    End Sub
    ''' <summary>
    ''' Any cell click toggles the first column of that row; a header click gives RowIndex -1, and
    ''' the exception it raises is swallowed by the empty Catch.
    ''' </summary>
    Private Sub dgCustomer_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCustomer.CellClick
        Try
            If dgCustomer.Rows.Count > 0 Then
                Dim bChk As Boolean = CBool(dgCustomer.Item(0, e.RowIndex).Value)
                dgCustomer.Item(0, e.RowIndex).Value = Not bChk
                ' A row that was checked is now unchecked, so select-all is cleared to stop it
                ' showing every row as selected.
                If bChk = True Then
                    chbSelectAll.Checked = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
