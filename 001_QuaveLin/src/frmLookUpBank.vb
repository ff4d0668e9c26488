''' <summary>
''' Shows a bank lookup dialog whose grid is bound on load to the table from
''' BankObj.Select_BankLookup, with every row's ColSeq check cell cleared. Because the form previews
''' keys, Enter and Escape typed anywhere run the select and cancel handlers, which close the dialog
''' with OK or Cancel. Selecting copies the first selected row's ColBankCode into BankCode, for the
''' caller to read after an OK result. Clicking a row toggles its check and then syncs chkbAll,
''' which is checked only when all rows are checked.
''' </summary>
Public Class frmLookUpBank

    Dim dt As New DataTable
    Public BankObj As New Bank
    Private _BankCode As String
    Property BankCode() As String
        Get
            Return _BankCode
        End Get
        Set(ByVal value As String)
            _BankCode = value
        End Set
    End Property

    Private IsFlag As Boolean
    Private IsAll As Boolean
    Private Sub ShowBankData()
        dt = BankObj.Select_BankLookup()
        dgvLookUp.DataSource = dt
        For i As Integer = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(i).Cells("ColSeq").Value = False
        Next
    End Sub

    Private Sub frmLookUpBank_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter's character code 13 and Escape's 27 equal the Keys values, so the typed character
        ' can be compared with them directly.
        If Asc(e.KeyChar) = Keys.Enter Then
            btnSelect_Click(Me, EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnCancel_Click(Me, EventArgs.Empty)
        End If
    End Sub
    Private Sub frmLookUpBank_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.KeyPreview = True
        Set_Language(Me)
        ShowBankData()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' With no selected row nothing is set and the dialog stays open.
        If dgvLookUp.SelectedRows.Count > 0 Then
            _BankCode = dgvLookUp.SelectedRows(0).Cells("ColBankCode").Value
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub dgvLookUp_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLookUp.CellContentClick

    End Sub

    Private Sub dgvLookUp_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick

        If e.RowIndex <> -1 Then
            Dim rowIdx As Integer = e.RowIndex
            Dim i As Integer
            IsAll = False
            If dgvLookUp.Rows(e.RowIndex).Cells(0).Value = True Then
                dgvLookUp.Rows(rowIdx).Cells("ColSeq").Value = False
            Else
                dgvLookUp.Rows(rowIdx).Cells("ColSeq").Value = True
            End If

            ' IsAll ends True if any row is unchecked. For example, with three rows and two
            ' already checked, clicking the third checks it, IsAll stays False and chkbAll becomes
            ' checked.
            For i = 0 To dgvLookUp.Rows.Count - 1
                If Not dgvLookUp.Rows(i).Cells("ColSeq").Value = True Then
                    IsAll = True
                End If
            Next

            If IsAll = True Then
                chkbAll.Checked = False
            Else
                chkbAll.Checked = True
            End If

        End If

    End Sub
End Class
