''' <summary>
''' Lets the user pick a promotion group from a grid and returns its code. On load it applies the
''' language settings and then binds the grid to the table from PromGroupObj. OK, a grid
''' double-click or Enter copy the ColGroupCode cell of the first selected row into GroupCode and
''' close the form with OK. Cancel or Escape close it with Cancel. Callers should read GroupCode
''' only after an OK result, because that is the only place it is set.
''' </summary>
Public Class frmLookupGroup
  Public PromGroupObj As New PromGroup()
  Private dt As New DataTable()

    Private _groupcode As String
    Public ReadOnly Property GroupCode() As String
        Get
            Return _groupcode
        End Get
    End Property

    ''' <summary>
    ''' Replaces the form's table with a fresh lookup result on every call, so calling it again
    ''' rebinds the grid to current data.
    ''' </summary>
    Public Sub ShowLookupData()
        dt = PromGroupObj.GetPromGroup_Lookup()
        LookupGrid.DataSource = dt
    End Sub

    Private Sub frmLookupGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LanguageRM.Set_Language(Me)
        Call ShowLookupData()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, LookupGrid.DoubleClick
        ' With an empty grid nothing is stored and the dialog stays open.
        If LookupGrid.Rows.Count > 0 Then
            _groupcode = CStr(LookupGrid.SelectedRows(0).Cells("ColGroupCode").Value)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub LookupGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Call btnOK_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub frmLookupGroup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Asc gives the typed character's code, and that code is compared with Keys values:
        ' carriage return (13) matches Keys.Enter, and 27 matches Keys.Escape.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            Call btnOK_Click(Me, EventArgs.Empty)
            Exit Sub
        End If

        If Asc(e.KeyChar) = Keys.Escape Then
            Call btnCancel_Click(Me, EventArgs.Empty)
            Exit Sub
        End If
    End Sub

    Private Sub LookupGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LookupGrid.KeyDown
        ' Marking Enter as handled keeps the grid from acting on the key itself.
        If e.KeyCode = Keys.Enter Then e.Handled = True
    End Sub


  End Class
