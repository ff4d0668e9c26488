''' <summary>
''' Lists price-request records for a date range in two parallel sets of grids, one for sales
''' transactions and one for sales orders, for one salesman or for all. ShowPriceRequest drives
''' every refresh. It reads chkAllSales and txtSalesNo, then reloads both header grids through
''' ShowSalesHeader and ShowOBHeader, and each of these first blanks its own detail and coupon
''' grids. Clicking a header row loads that row's detail and coupon grids by document or order
''' number. The salesman comes from the lookup dialog (button or F2) or from Enter in the text box.
''' The checkbox, the radio buttons and closing either date dropdown each run the query again.
''' </summary>
Public Class frmViewPriceRequest
    Private _GroupID As String
    ''' <summary>
    ''' Load overwrites this with the caption prefix, so a value set through TaskID before the form
    ''' loads does not survive.
    ''' </summary>
    Private _TaskID As String
    ''' <summary>
    ''' Kept for the form's lifetime and used only for salesman lookups; the transaction and order
    ''' query objects are created fresh on each call.
    ''' </summary>
    Private SalesObj As New Sales

    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property


    Private Sub frmViewPriceRequest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call Set_Language(Me)

        ' In each set, two Top-docked grids stack and one Fill-docked coupon grid takes whatever
        ' height is left.
        OrderHeaderGrid.Dock = DockStyle.Top
        OrderDetailGrid.Dock = DockStyle.Top
        OrderDetailCouponGrid.Dock = DockStyle.Fill
        OBHeaderGrid.Dock = DockStyle.Top
        OBDetailGrid.Dock = DockStyle.Top
        OBDetailCouponGrid.Dock = DockStyle.Fill

        ' The pattern "lb*" matches the prefix shared by the labels that GetSalesInfo fills.
        Call ClearDataInForm(Me, "lb*")

        If HaveOldPeriod() <> "" Then
            MessageAlert.Show_NoHeader(Get_Language("Have transaction of old period."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If

        ' The caption's text before the first dot becomes the task ID. For example, "S102.Price
        ' Request" gives TaskID "S102" and MainMenu "S". A caption with no dot makes the whole
        ' caption the task ID, and a caption that starts with a dot makes Substring throw.
        Dim TName() As String = Me.Text.Split(".")
        With LANRERO.CurrentTask
            .MainMenu = TName(0).Substring(0, 1)
            .TaskID = TName(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        ' Runs after CurrentTask is filled, so the open-form log entry carries this form's task ID
        ' and caption.
        LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the sales-transaction headers for the picked date range, either for every salesman or
    ''' only for bySalesNo, and returns the row count; ShowPriceRequest ignores that value.
    ''' </summary>
    Private Function ShowSalesHeader(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short
        Dim ds As New DataSet
        Dim RowCount As Integer = 0
        ' This empties the item-line and coupon grids with a blank DocNo before the headers reload,
        ' so no lines from an old selection stay on screen.
        ShowSalesDetail("")
        ShowSalesDetailCoupon("")
        Dim SalesTransacObj As New SalesTransac
        Dim CustOneTimeObj As New CustOneTime
        Try
            If AllSales Then
                ' rdoDocument.Checked is passed as a flag: True when the document option is picked
                ' and False when the last-modified option is picked. The two pickers give the
                ' inclusive ends of the range.
                ds = SalesTransacObj.GetSalesHeader_PricelistRequestByTime(rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            Else
                ds = SalesTransacObj.GetSalesPricelistRequestBySalesByTime(bySalesNo, rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            End If
            OrderHeaderGrid.DataSource = ds.Tables(0)
            ' With auto-generation off, the grid keeps its designer columns, such as ColDocNo and
            ' ColSalesNo, which the cell-click handler reads by name.
            OrderHeaderGrid.AutoGenerateColumns = False
            RowCount = ds.Tables(0).Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The count is capped at Short.MaxValue, so CShort cannot overflow. The function
        ' returns 0 when the query fails, because RowCount is then never assigned.
        Return CShort(Math.Min(RowCount, CInt(Short.MaxValue)))
    End Function

    ''' <summary>
    ''' Works like ShowSalesHeader for order headers, except that the order queries take no radio
    ''' flag, so the radio buttons do not change which orders are listed.
    ''' </summary>
    Private Function ShowOBHeader(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short
        Dim dt As New DataTable
        Dim RowCount As Integer = 0
        ' This empties the order line and coupon grids with a blank OrderNo before the headers
        ' reload.
        ShowOBDetail("")
        ShowOBDetailCoupon("")
        Dim SalesOrderObj As New SalesOrder
        Try
            If AllSales Then
                dt = SalesOrderObj.GetOrderHeaderPriceRequestByTime(CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            Else
                dt = SalesOrderObj.GetOrderHeaderPriceRequestBySalesByTime(bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            End If
            ' Binds the DataTable directly; the order queries return a table, not a DataSet.
            OBHeaderGrid.DataSource = dt
            OBHeaderGrid.AutoGenerateColumns = False
            RowCount = dt.Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(RowCount)
    End Function

    Private Function HaveOldPeriod() As String
        Return ""
    End Function

    ''' <summary>
    ''' Opens the salesman picker modally. On OK the chosen number goes into txtSalesNo and both
    ''' grid sets refresh. On Cancel the text box and grids are left as they were.
    ''' </summary>
    Private Sub btnSalesLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesLookup.Click
        Try
            Dim frm As New frmLookupSales
            If frm.ShowDialog() = DialogResult.OK Then
                txtSalesNo.Text = frm.SalesNo
                ' True only means no exception was raised. An unknown salesman returns True and
                ' clears the labels.
                If GetSalesInfo(txtSalesNo.Text) Then
                    ShowPriceRequest()
                End If
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the three salesman labels from the first matching row and ignores any further rows.
    ''' When nothing matches, it blanks the labels and still returns True. A null column makes CStr
    ''' throw, which returns False and can leave earlier labels filled.
    ''' </summary>
    Private Function GetSalesInfo(ByVal iSalesNo As String) As Boolean
        Dim result As Boolean = True
        Dim ds As New DataSet
        Try
            ds = SalesObj.GetSalesBySales(iSalesNo)
            If ds.Tables(0).Rows.Count > 0 Then
                Dim dr As DataRow = ds.Tables(0).Rows(0)
                lbSalesName.Text = CStr(dr("SalesName"))
                lbVanNo.Text = CStr(dr("VanNo"))
                lbVanDesc.Text = CStr(dr("VanDesc"))
            Else
                lbSalesName.Text = ""
                lbVanNo.Text = ""
                lbVanDesc.Text = ""
            End If
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Both header sets are always reloaded together. The Finally restores the cursor even when a
    ''' load throws.
    ''' </summary>
    Private Sub ShowPriceRequest()
        Cursor.Current = Cursors.WaitCursor
        Try
            ' While chkAllSales is checked, the text box value is still passed but the AllSales
            ' branch ignores it.
            ShowSalesHeader(chkAllSales.Checked, txtSalesNo.Text)
            ShowOBHeader(chkAllSales.Checked, txtSalesNo.Text)
        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Handles Click rather than CheckedChanged, and disables manual salesman entry while every
    ''' salesman is shown.
    ''' </summary>
    Private Sub chkAllSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSales.Click
        Try
            txtSalesNo.Enabled = Not chkAllSales.Checked
            btnSalesLookup.Enabled = Not chkAllSales.Checked
            ShowPriceRequest()
        Catch ex As Exception
            MessageBox.Show("Could not show transaction data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        txtSalesNo.Focus()
    End Sub

    Private Sub txtSalesNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesNo.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 reuses the lookup button's handler, so the dialog, label update and refresh work
            ' the same way from the keyboard.
            btnSalesLookup_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub txtSalesNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalesNo.KeyPress
        ' Character code 13 is Enter.
        If Asc(e.KeyChar) = 13 Then
            Try
                ' No query runs while the lookup button is the active control, or while the box is
                ' disabled in all-salesmen mode.
                If Me.ActiveControl Is btnSalesLookup Then Exit Sub
                If Not txtSalesNo.Enabled Then Exit Sub
                ' On a lookup exception only the name label is cleared and the text is selected
                ' for retyping. The refresh below still runs with the typed number.
                If Not GetSalesInfo(txtSalesNo.Text) Then
                    lbSalesName.Text = ""
                    txtSalesNo.Focus()
                    txtSalesNo.SelectAll()
                End If
                ShowPriceRequest()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub OrderHeaderGrid_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OrderHeaderGrid.CellClick
        Try
            With OrderHeaderGrid
                ' A click on the header row gives RowIndex -1, and the lookup then throws; the
                ' empty Catch below swallows it.
                ShowSalesDetail(CStr(.Item("ColDocNo", e.RowIndex).Value))
                ShowSalesDetailCoupon(CStr(.Item("ColDocNo", e.RowIndex).Value))
                ' Takes the salesman and document number from the same clicked row.
                Show_Order_Signature(CStr(.Item("ColSalesNo", e.RowIndex).Value), CStr(.Item("ColDocNo", e.RowIndex).Value))
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Binds the item lines of one sales document. On an error it shows a message and leaves the
    ''' grid's earlier binding in place.
    ''' </summary>
    Private Sub ShowSalesDetail(ByVal DocNo As String)
        Dim ds As New DataSet
        Try
            Dim SalesTransacObj As New SalesTransac
            ds = SalesTransacObj.GetSalesDetailByDocNo(DocNo)
            OrderDetailGrid.AutoGenerateColumns = False
            OrderDetailGrid.DataSource = ds.Tables(0)
        Catch ex As Exception
            MessageBox.Show("Could not show count sales detail!" & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the coupon lines of one sales document, handling errors the same way as
    ''' ShowSalesDetail.
    ''' </summary>
    Private Sub ShowSalesDetailCoupon(ByVal DocNo As String)
        Dim ds As New DataSet
        Try
            Dim SalesTransacObj As New SalesTransac
            ds = SalesTransacObj.GetSalesDetailCouponByDocNo(DocNo)
            OrderDetailCouponGrid.AutoGenerateColumns = False
            OrderDetailCouponGrid.DataSource = ds.Tables(0)
        Catch ex As Exception
            MessageBox.Show("Could not show sales detail coupon!" & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function Show_Order_Signature(ByVal xSalesNo As String, ByVal xDocNo As String) As Boolean
        Dim result As Boolean = False
        Try
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Show_Order_Signature", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Binds the item lines of one order, keyed by the number in the header's ColOrderNo column. A
    ''' blank number is what ShowOBHeader passes to empty the grid.
    ''' </summary>
    Private Sub ShowOBDetail(ByVal iOrderNo As String)
        Dim dt As New DataTable
        Try
            Dim SalesOrderObj As New SalesOrder
            dt = SalesOrderObj.GetOrderDetailByOrderNo(iOrderNo)
            OBDetailGrid.AutoGenerateColumns = False
            OBDetailGrid.DataSource = dt
        Catch ex As Exception
            MessageBox.Show("Could not show count OB detail!" & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OBHeaderGrid_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OBHeaderGrid.CellClick
        Try
            With OBHeaderGrid
                ' A click on the header row gives RowIndex -1, and the lookup throws; the empty
                ' Catch swallows it, so nothing changes.
                ShowOBDetail(CStr(.Item("ColOrderNo", e.RowIndex).Value))
                ShowOBDetailCoupon(CStr(.Item("ColOrderNo", e.RowIndex).Value))
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Binds the coupon lines of one order; on an error it shows a message and keeps the previous
    ''' binding.
    ''' </summary>
    Private Sub ShowOBDetailCoupon(ByVal iOrderNo As String)
        Dim dt As New DataTable
        Try
            Dim SalesOrderObj As New SalesOrder
            dt = SalesOrderObj.GetOrderDetailCouponByOrderNo(iOrderNo)
            OBDetailCouponGrid.AutoGenerateColumns = False
            OBDetailCouponGrid.DataSource = dt
        Catch ex As Exception
            MessageBox.Show("Could not show OB detail coupon!" & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtSalesNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesNo.TextChanged
    End Sub

    ''' <summary>
    ''' Left empty, so typing a date with the keyboard does not refresh the grids; only closing the
    ''' dropdown does.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
    End Sub

    Private Sub dtpDateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged
    End Sub

    Private Sub dtpDateFrom_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.CloseUp
        ' Runs once when the calendar dropdown closes, not on every intermediate value change.
        ShowPriceRequest()
    End Sub

    Private Sub dtpDateTo_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateTo.CloseUp
        ShowPriceRequest()
    End Sub

    Private Sub OrderHeaderGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OrderHeaderGrid.CellContentClick
    End Sub

    Private Sub rdoDocument_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDocument.CheckedChanged
    End Sub

    Private Sub rdoLastModified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoLastModified.CheckedChanged
    End Sub

    ''' <summary>
    ''' Handles Click, not CheckedChanged, so a refresh happens only when the user picks the option.
    ''' The order grids reload too, although their query ignores this choice.
    ''' </summary>
    Private Sub rdoLastModified_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoLastModified.Click
        Try
            ShowPriceRequest()
        Catch ex As Exception
            MessageBox.Show("Could not show transaction data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same as rdoLastModified_Click; the sales query reads rdoDocument.Checked at refresh time, so
    ''' both handlers simply call ShowPriceRequest.
    ''' </summary>
    Private Sub rdoDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDocument.Click
        Try
            ShowPriceRequest()
        Catch ex As Exception
            MessageBox.Show("Could not show transaction data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Left empty; checkbox changes are handled in chkAllSales_Click.
    ''' </summary>
    Private Sub chkAllSales_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSales.CheckedChanged
    End Sub

    Private Sub pnlTransacDetail_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTransacDetail.Paint
    End Sub

    ''' <summary>
    ''' Left empty, so clicks in the detail grid trigger nothing.
    ''' </summary>
    Private Sub OrderDetailGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OrderDetailGrid.CellContentClick
    End Sub
End Class
