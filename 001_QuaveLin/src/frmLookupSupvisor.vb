''' <summary>
''' Shows supervisor rows from Supervisor.GetSupLookup in a grid and hands the chosen supervisor
''' number back through SupNo. OK, a grid double-click or Enter copies the selected row's ColSupNo
''' into SupNo and closes with OK, while Cancel or Escape closes with Cancel.
''' </summary>
Public Class frmLookupSupvisor

    Dim dt As New DataTable
    Dim SupObj As New Supervisor
    Private _supno As String
    Private Sub ShowSupervisorData()
        dt = SupObj.GetSupLookup()
        SupvisorGrid.DataSource = dt
    End Sub
    Private Sub frmLookupSupvisor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character 13 is Enter and 27 is Escape; KeyPreview, set in Load, lets the form see these
        ' before the grid does.
        If Asc(e.KeyChar) = 13 Then
            Call btnOK_Click(Me, System.EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = 27 Then
            Call btnCancel_Click(Me, System.EventArgs.Empty)
        End If
    End Sub
    Private Sub frmLookupSupvisor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.KeyPreview = True
        LanguageRM.Set_Language(Me)
        ShowSupervisorData()
    End Sub
    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click, SupvisorGrid.DoubleClick
        If SupvisorGrid.Rows.Count > 0 Then
            ' Only the first selected row is read, and setting DialogResult closes a form shown
            ' with ShowDialog.
            Me._supno = SupvisorGrid.SelectedRows.Item(0).Cells("ColSupNo").Value
            Me.DialogResult = Windows.Forms.DialogResult.OK

        End If
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub SupvisorGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SupvisorGrid.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            ' Marking Enter handled keeps the grid from moving its selection down a row, so OK
            ' reads the row the user picked.
            e.Handled = True
        End If
    End Sub


    Public Property SupNo() As String
        Get
            Return _supno
        End Get
        Set(ByVal value As String)
            _supno = value
        End Set
    End Property

 
End Class
