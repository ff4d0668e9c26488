''' <summary>
''' Shows suppliers by code and name and hands the chosen code back to the caller through SuppCode.
''' On load it applies the form's language and fills the list view from the Supplier table that
''' Select_Supplier_ListView loads. Changing the selection stores the selected row's code in
''' _SuppCode. OK, or a double-click, closes with DialogResult.OK only when that code is non-blank,
''' and Cancel closes with DialogResult.Cancel.
''' </summary>
Public Class frmSelectSupplier

    ''' <summary>
    ''' Empty means nothing is selected; it is reset whenever the selection clears or reading it
    ''' fails, so OK will not close.
    ''' </summary>
    Private _SuppCode As String = ""
    Friend ReadOnly Property SuppCode() As String
        Get
            Return _SuppCode
        End Get
    End Property

    Private SupplierObj As New Supplier
    Private dsSupplier As DataSet

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Trim makes a whitespace-only code such as "  " count as no selection.
        If _SuppCode.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid supplier data.."), "SuppCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "OK_Button", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmSelectSupplier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Show_Supplier()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Supplier()
        Try
            lsvSupplier.Items.Clear()
            Dim Item As ListViewItem
            ' A new DataSet on each call, so rows from an earlier load are not kept.
            dsSupplier = New DataSet
            SupplierObj.Select_Supplier_ListView(dsSupplier)
            For Each dr As DataRow In dsSupplier.Tables("Supplier").Rows
                Item = New ListViewItem
                ' The item text holds SuppCode, which SelectedIndexChanged reads back; the
                ' sub-item only shows the name.
                Item.Text = CV.String(dr("SuppCode"))
                Item.SubItems.Add(CV.String(dr("SuppName")))
                lsvSupplier.Items.Add(Item)
            Next dr
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lsvSupplier_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvSupplier.DoubleClick
        Try
            ' Routes a double-click through OK's blank-code check instead of closing directly.
            OK_Button.PerformClick()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lsvSupplier_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvSupplier.SelectedIndexChanged
        Try
            ' Only the first selected item is used.
            If lsvSupplier.SelectedItems.Count > 0 Then
                _SuppCode = CV.String(lsvSupplier.SelectedItems(0).Text)
            Else
                _SuppCode = ""
            End If
        Catch ex As Exception
            _SuppCode = ""
        End Try
    End Sub

End Class
