''' <summary>
''' Lookup dialog for picking a target code from a grid. On load it fills dsPromTarget through
''' FreeSPTarget and binds the grid to that data. Clicks and selection changes keep _targetcode in
''' step with the ColCode cell of the current row. A double-click stores the code and then runs the
''' Select button's handler, so both paths share one validation. Select sets DialogResult to OK only
''' when a non-blank code is held, and Cancel sets Cancel.
''' </summary>
Public Class frmLookupFreeSPTarget
    Private _targetcode As String = ""
    Private PromTargetObj As New FreeSPTarget
    Private dsPromTarget As New DataSet

    ''' <summary>
    ''' This is empty until a row is selected, and callers should read it only after DialogResult.OK.
    ''' </summary>
    Friend ReadOnly Property TargetCode() As String
        Get
            Return _targetcode
        End Get
    End Property
    Private Sub frmLookupPromTarget_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Show_PromotionTarget()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub Show_PromotionTarget()
        Try
            ' The grid binds to the table named "PromTargetHeader", so the fill must produce a
            ' table with that name. If loading fails, the error is shown and the grid stays empty,
            ' and Select will then refuse.
            PromTargetObj.Select_TargetHeader_Lookup(dsPromTarget)
            dgPromTarget.DataSource = dsPromTarget.Tables("PromTargetHeader").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_PromotionTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgPromTarget_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPromTarget.CellContentClick
    End Sub
    Private Sub dgPromTarget_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgPromTarget.Click, dgPromTarget.SelectionChanged
        Try
            With dgPromTarget
                If .RowCount > 0 Then
                    ' Any failure while reading the cell, such as no current row, falls into the
                    ' catch, which clears the code.
                    _targetcode = .Item("ColCode", .CurrentRow.Index).Value
                Else
                    _targetcode = ""
                End If
            End With
        Catch ex As Exception
            _targetcode = ""
        End Try
    End Sub
    Private Sub dgPromTarget_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgPromTarget.DoubleClick
        Try
            With dgPromTarget
                If .RowCount > 0 Then
                    _targetcode = .Item("ColCode", .CurrentRow.Index).Value
                Else
                    _targetcode = ""
                End If
            End With
            ' Going through PerformClick keeps the blank-code check in a single place, so
            ' double-clicking an empty grid shows the warning instead of accepting.
            btnSelect.PerformClick()
        Catch ex As Exception
            _targetcode = ""
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Because of Trim, a code made only of spaces counts as no selection, and the dialog stays
        ' open.
        If _targetcode.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Wrong selection, please try again."), "Code", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
