''' <summary>
''' Shows a branch lookup dialog whose grid is bound on load to the table from
''' BranchObj.Select_BranchLookup. The OK button, a double-click on the grid, or Enter caught by the
''' form's KeyPress copy the first selected row's ColBranchCode into BranchCode and close with OK.
''' Escape closes with Cancel.
''' </summary>
Public Class frmLookupBranch
    Dim dt As New DataTable
    Public BranchObj As New Branch
    Private _branchcode As String
    Property BranchCode() As String
        Get
            Return _branchcode
        End Get
        Set(ByVal value As String)
            _branchcode = value
        End Set
    End Property

    Private Sub ShowBranchData()
        dt = BranchObj.Select_BranchLookup()
        BranchGrid.DataSource = dt
    End Sub

    Private Sub frmLookupVan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Set_Language(Me)
        ShowBranchData()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, BranchGrid.DoubleClick
        ' An empty grid leaves BranchCode unchanged and the dialog open.
        If BranchGrid.Rows.Count > 0 Then
            _branchcode = BranchGrid.SelectedRows(0).Cells("ColBranchCode").Value
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmLookupVan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            btnOK_Click(Me, EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnCancel_Click(Me, EventArgs.Empty)
        End If
    End Sub
    Private Sub VanGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BranchGrid.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking Enter as handled stops the grid's default move to the next row, so the
            ' highlighted row stays the one chosen.
            e.Handled = True
        End If
    End Sub
End Class
