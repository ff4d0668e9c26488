''' <summary>
''' 48. Stock Balance View: the on-hand and damaged stock of one warehouse and of the vans it
''' supplies, per item, read with StockOnVan.Select_StockOnWarehouse_View. Read only; the main
''' window shows only its Search and Close buttons for it.
''' </summary>
Public Class frmListStockOnWarehouse

    Private VanObj As New Van
    Private StockOnVanObj As New StockOnVan
    Private dsStock As DataSet

    Private Sub frmListStockOnWarehouse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LanguageRM.Set_Language(Me)
        lblWarehouse.Text = ""
    End Sub

    Private Sub frmListStockOnWarehouse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                btnLookupWarehouse.PerformClick()
            Case Keys.F5
                btnSearch.PerformClick()
        End Select
    End Sub

    Private Sub btnLookupWarehouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupWarehouse.Click
        Try
            Dim Dlg As New frmLookupVan
            Dlg.Select_Warehouse = True
            If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtWarehouse.Text = Dlg.VanNo
                Call Search_Stock()
            End If
            Dlg.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtWarehouse_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWarehouse.KeyPress
        ' 13 is the Enter key.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Call Search_Stock()
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Call Search_Stock()
    End Sub

    ''' <summary>
    ''' Lists the stock of the warehouse typed or chosen; an unknown warehouse is refused.
    ''' </summary>
    Friend Sub Search_Stock()
        Try
            lblWarehouse.Text = VanObj.Get_WarehouseName(txtWarehouse.Text.Trim)
            If txtWarehouse.Text.Trim = "" OrElse lblWarehouse.Text = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid warehouse data."), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtWarehouse.Focus()
                Exit Sub
            End If
            Cursor.Current = Cursors.WaitCursor
            dsStock = New DataSet
            StockOnVanObj.Select_StockOnWarehouse_View(dsStock, txtWarehouse.Text.Trim)
            dgvStock.DataSource = dsStock.Tables("StockOnVan")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Search_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
