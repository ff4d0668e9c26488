Public Class frmLookupCustomerAddress
    ''' <summary>
    ''' CustNo and CustName must be set by the caller before the form loads, because Load uses them
    ''' to build the label and to query the addresses.
    ''' </summary>
    Private _CustNo As String = ""   'Given
    Friend Property CustNo() As String
        Get
            Return _CustNo
        End Get
        Set(ByVal Value As String)
            _CustNo = Value
        End Set
    End Property

    Private _CustName As String = ""   'Given
    Friend Property CustName() As String
        Get
            Return _CustName
        End Get
        Set(ByVal Value As String)
            _CustName = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays empty unless Select finds a row, so callers should read it only after the dialog
    ''' returns OK.
    ''' </summary>
    Private _Selected_BranchNo As String = ""
    Friend ReadOnly Property Selected_BranchNo() As String   'Return value
        Get
            Return _Selected_BranchNo
        End Get
    End Property

    Dim CustAddrObj As New CustomerAddress
    ''' <summary>
    ''' The form passes dsData into SelectCustomerAddress_Show and replaces it with the result, and
    ''' the grid binds to its CustomerAddress table.
    ''' </summary>
    Dim dsData As New DataSet


    Private Sub frmLookupCustomerAddress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)

        lblCustName.Text = _CustNo & "    " & _CustName

        Load_CustomerAddress()

        Cursor.Current = Cursors.Default
    End Sub


    Private Sub Load_CustomerAddress()
        Try
            dsData = CustAddrObj.SelectCustomerAddress_Show(dsData, _CustNo)
            ' If the returned set has no CustomerAddress table, the exception is caught below and
            ' the grid stays unbound.
            dgShippingAddress.DataSource = dsData.Tables("CustomerAddress").DefaultView

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Load_CustomerAddress", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            With dgShippingAddress
                If .RowCount > 0 Then
                    ' Takes the branch number from the ColBranchNo cell of the highlighted row.
                    _Selected_BranchNo = .Item("ColBranchNo", .CurrentRow.Index).Value
                Else
                    _Selected_BranchNo = ""
                    ' With an empty grid, no DialogResult is set, so the dialog stays open.
                    Exit Sub
                End If
            End With

            ' Setting DialogResult closes the modal form and hands OK back to the caller.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub dgShippingAddress_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgShippingAddress.CellContentClick

    End Sub

    Private Sub dgShippingAddress_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgShippingAddress.CellDoubleClick
        ' Double-clicking runs the Select button's logic, so the empty-grid and error handling
        ' above apply here too.
        btnSelect.PerformClick()
    End Sub
End Class
