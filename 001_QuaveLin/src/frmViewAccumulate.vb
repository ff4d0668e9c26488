''' <summary>
''' Shows one customer's purchases and three kinds of accumulated promotions (discounts, free items
''' and points) in four read-only grids. A customer number typed in the text box and confirmed with
''' Enter, or chosen in the lookup dialog, sets the name label and then fills the grids in turn.
''' Each fill asks AccumulateObj for a new DataSet, rewrites display columns in its rows, and binds
''' that table's DefaultView. The three promotion fills share dsAcc and replace it each time, so
''' after a full refresh only the point data is still held in the field, though each grid keeps the
''' view it was bound to.
''' </summary>
Public Class frmViewAccumulate

    Private _GroupID As String
    Private _TaskID As String
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    Private CustomerObj As New Customer
    Private AccumulateObj As New Accumulate
    Private dsPur As New DataSet
    Private dsAcc As New DataSet

    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property

    Private Sub frmAccumulate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait cursor covers the clearing and the language setup, and the default cursor
        ' returns once both have run.
        Cursor.Current = Cursors.WaitCursor
        Clear_Screen()
        Call LanguageRM.Set_Language(Me)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Clear_Screen()
        Try
            ' Passes the lbl* pattern to the shared helper and unbinds only the purchase grid.
            Call ClearDataInForm(Me, "lbl*")
            dgvAccPurchase.DataSource = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Clear_Screen", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub Show_Purchase()
        Dim itemCode As String
        Dim qty As Integer
        Dim strQty As String
        Dim dr As DataRow
        Try
            ' Starts from an empty DataSet on each call. The select must produce a table named
            ' Purchase, because the loop and the binding below look it up by that name.
            Me.dsPur = New DataSet
            Me.AccumulateObj.Select_Purchase_View(dsPur, Me.txtCustNo.Text)

            itemCode = ""
            qty = 0
            strQty = ""
            ' Show_StringQty is expected to set strQty from the item code and integer quantity.
            ' That text goes into DisplayQty, so the grid shows formatted quantities beside the
            ' raw Qty column.
            For Each dr In Me.dsPur.Tables("Purchase").Rows
                itemCode = CV.String(dr("ItemCode"))
                qty = CV.Integer(dr("Qty"))
                Call Show_StringQty(strQty, itemCode, qty)
                dr("DisplayQty") = strQty
            Next
            Me.dgvAccPurchase.DataSource = Me.dsPur.Tables("Purchase").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_AccumulateDiscount()
        Dim dr As DataRow
        Try
            Me.dsAcc = New DataSet
            Me.AccumulateObj.Select_AccumulateDiscount_View(dsAcc, Me.txtCustNo.Text)

            For Each dr In Me.dsAcc.Tables("AccumulateDiscount").Rows
                ' Rows flagged Alway = 1 get blank StartDate and EndDate, so the grid shows no
                ' date range for them.
                If CV.Bit(dr("Alway")) = 1 Then
                    dr("StartDate") = ""
                    dr("EndDate") = ""
                End If
            Next

            Me.dgvAccDiscount.DataSource = Me.dsAcc.Tables("AccumulateDiscount").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_AccumulateDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_AccumulateFreeItem()
        Dim itemCode As String
        Dim qty As Integer
        Dim strQty As String
        Dim dr As DataRow
        Try
            Me.dsAcc = New DataSet
            Me.AccumulateObj.Select_AccumulateFreeItem_View(dsAcc, Me.txtCustNo.Text)

            itemCode = ""
            qty = 0
            strQty = ""
            ' Each row formats three quantities the same way with its own item code: Qty, UseQty
            ' and BalanceQty fill DisplayQty, DisplayUseQty and DisplayBalanceQty. strQty is
            ' reused each time and overwritten by every call.
            For Each dr In Me.dsAcc.Tables("AccumulateFreeItem").Rows
                'Accumulate Qty
                itemCode = CV.String(dr("ItemCode"))
                qty = CV.Integer(dr("Qty"))
                Call Show_StringQty(strQty, itemCode, qty)
                dr("DisplayQty") = strQty
                'UseQty
                qty = CV.Integer(dr("UseQty"))
                Call Show_StringQty(strQty, itemCode, qty)
                dr("DisplayUseQty") = strQty
                'BalanceQty
                qty = CV.Integer(dr("BalanceQty"))
                Call Show_StringQty(strQty, itemCode, qty)
                dr("DisplayBalanceQty") = strQty

                ' The same Alway rule as the discount grid: a flag of 1 blanks both dates.
                If CV.Bit(dr("Alway")) = 1 Then
                    dr("StartDate") = ""
                    dr("EndDate") = ""
                End If
            Next

            Me.dgvAccFreeItem.DataSource = Me.dsAcc.Tables("AccumulateFreeItem").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_AccumulateFreeItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_AccumulatePoint()
        Dim dr As DataRow
        Try
            Me.dsAcc = New DataSet
            Me.AccumulateObj.Select_AccumulatePoint_View(dsAcc, Me.txtCustNo.Text)

            For Each dr In Me.dsAcc.Tables("AccumulatePoint").Rows
                If CV.Bit(dr("Alway")) = 1 Then
                    dr("StartDate") = ""
                    dr("EndDate") = ""
                End If
            Next

            Me.dgvAccPoint.DataSource = Me.dsAcc.Tables("AccumulatePoint").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_AccumulatePoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLookupCust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupCust.Click
        Try
            Dim dlg As New frmLookupCustomer
            dlg.For_Accumulate = True
            ' Only an OK result changes anything. If the dialog returns a blank CustNo, the text
            ' box is emptied but the name label and grids keep their earlier contents.
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtCustNo.Text = dlg.CustNo
                If Me.txtCustNo.Text <> "" Then
                    Me.lblCustName.Text = Me.CustomerObj.GetCustomerName(Me.txtCustNo.Text)
                    Call Show_Purchase()
                    ' Each Show_ method catches its own errors, so a failure in one grid still
                    ' lets the later grids load.
                    Call Show_AccumulateDiscount()
                    Call Show_AccumulateFreeItem()
                    Call Show_AccumulatePoint()
                End If
            End If
            dlg = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupCust", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtCustNo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCustNo.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter with an empty box does nothing. Otherwise the same name lookup and
                    ' four fills run as after the lookup dialog.
                    If Me.txtCustNo.Text <> "" Then
                        Me.lblCustName.Text = Me.CustomerObj.GetCustomerName(Me.txtCustNo.Text)
                        Call Show_Purchase()
                        Call Show_AccumulateDiscount()
                        Call Show_AccumulateFreeItem()
                        Call Show_AccumulatePoint()
                    End If
                Case Keys.F2
                    ' F2 reuses the lookup button's handler, so both ways of choosing a customer
                    ' run the same refresh code.
                    Me.btnLookupCust.PerformClick()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "txtCustNo_KeyDown", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtCustNo_TextChanged(sender As Object, e As System.EventArgs) Handles txtCustNo.TextChanged
    End Sub

End Class
