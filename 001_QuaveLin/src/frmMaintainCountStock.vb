''' <summary>
''' Closes the form when its close button is clicked or Escape is pressed, and turns Enter into a
''' Tab so focus moves to the next control. Each list view event handler writes its own event name
''' to the console, which shows which events fire and in what order.
''' </summary>
Public Class frmMaintainCountStock
    Private sql As String


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmMaintainCountStock_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Keys.Enter (13) and Keys.Escape (27) match the character codes of carriage return and
        ' escape, so comparing Asc of the typed character against them works.
        If Asc(e.KeyChar) = Keys.Enter Then
            ' Sending Tab moves focus to the next control in tab order.
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            ' Escape calls the close handler, so both routes close the form the same way.
            btnClose_Click(Me, System.EventArgs.Empty)
        End If

    End Sub

    Private Sub frmMaintainCountStock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub SetStateSaveButton()
        If Me.btnSave.Enabled = True Then
        End If
    End Sub


    Private Sub frmMaintainCountStock_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F10 is checked in KeyDown because function keys produce no KeyPress character.
        If e.KeyCode = Keys.F10 Then
            If Me.btnSave.Enabled = True Then
            End If
        End If
    End Sub

    Private Sub lvwCountStockMaintain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwCountStockMaintain.SelectedIndexChanged
        Console.WriteLine("SelectedIndexChanged")
    End Sub

    Private Sub lvwCountStockMaintain_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwCountStockMaintain.ItemCheck
        Console.WriteLine("ItemCheck")
    End Sub

    Private Sub lvwCountStockMaintain_ItemActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwCountStockMaintain.ItemActivate
        Console.WriteLine("ItemActivate")
    End Sub

    Private Sub lvwCountStockMaintain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwCountStockMaintain.Click
        Console.WriteLine("Click")
    End Sub
End Class
