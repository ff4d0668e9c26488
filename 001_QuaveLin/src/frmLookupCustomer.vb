''' <summary>
''' A lookup dialog that loads customers into a grid and returns the chosen customer number. On Load
''' it picks one data source from flags and codes the caller sets beforehand: the accumulate data
''' set, a salesman, group codes or a period. The loaded table is kept in dt. The search box filters
''' dt's default view, and the three radio buttons build a separate view that also carries that
''' search filter. After the dialog closes with OK, CustNo holds the number from the selected row.
''' </summary>
Public Class frmLookupCustomer
    ''' <summary>
    ''' Holds the table last loaded. The filters and record counts read it, so each load path must
    ''' assign it before Load counts rows. If a load throws, dt keeps its initial empty table and
    ''' the count shows 0.
    ''' </summary>
    Dim dt As New DataTable
    Public CustObj As New Customer
    Public AccumulateObj As New Accumulate
    ''' <summary>
    ''' An unset String here is Nothing, which VB treats as equal to "", so unset group codes or
    ''' period take the "empty" branches below.
    ''' </summary>
    Dim _custno, _groupcode, _groupcode2, _periodid As String
    Dim _View_Customer_Discount As Boolean = False
    Dim _View_Customer_PriceList As Boolean = False
    Dim _for_accumulate As Boolean = False
    Dim _view_by_salesman As Boolean = False
    Dim _salesman_no As String = ""
    Public Property CustNo() As String
        Get
            Return _custno
        End Get
        Set(ByVal Value As String)
            _custno = Value
        End Set
    End Property
    Public Property GroupCode() As String
        Get
            Return _groupcode
        End Get
        Set(ByVal Value As String)
            _groupcode = Value
        End Set
    End Property
    Public Property GroupCode2() As String
        Get
            Return _groupcode2
        End Get
        Set(ByVal value As String)
            _groupcode2 = value
        End Set
    End Property

    Public Property PeriodID() As String
        Get
            Return _periodid
        End Get
        Set(ByVal Value As String)
            _periodid = Value
        End Set
    End Property

    WriteOnly Property View_CustomerDiscount() As Boolean
        Set(ByVal Value As Boolean)
            _View_Customer_Discount = Value
        End Set
    End Property
    WriteOnly Property View_CustomerPriceList() As Boolean
        Set(ByVal Value As Boolean)
            _View_Customer_PriceList = Value
        End Set
    End Property
    Friend WriteOnly Property For_Accumulate() As Boolean
        Set(ByVal value As Boolean)
            _for_accumulate = value
        End Set
    End Property
    Friend WriteOnly Property View_By_Salesman() As Boolean
        Set(ByVal value As Boolean)
            _view_by_salesman = value
        End Set
    End Property
    Friend WriteOnly Property SalesmanNo() As String
        Set(ByVal value As String)
            _salesman_no = value
        End Set
    End Property
    ''' <summary>
    ''' The salesman flag takes precedence over the group codes. With no first code it loads all
    ''' customers, with only the first it narrows by it, and with both it passes both. For example,
    ''' GroupCode "A" with GroupCode2 unset calls GetCustomerLookup("A"). A second code without a
    ''' first is ignored.
    ''' </summary>
    Private Sub ShowCustomerData()
        If _view_by_salesman = True Then

            dt = CustObj.Select_By_SalesNo(_salesman_no)

        ElseIf _groupcode = "" Then
            dt = CustObj.GetCustomerLookup()
        ElseIf _groupcode2 = "" Then
            dt = CustObj.GetCustomerLookup(_groupcode)
        Else
            dt = CustObj.GetCustomerLookup(_groupcode, _groupcode2)
        End If
        CustomerGrid.DataSource = dt.DefaultView
    End Sub

    Private Sub ShowCustomerData_HaveAccPur(ByVal iPeriodID As String)

        dt = CustObj.GetCustomerLookup_HaveAccPur(iPeriodID)
        ' Binds the table itself, not a DataView, so Filter_Product_Text takes its Else branch and
        ' counts dt.DefaultView.
        CustomerGrid.DataSource = dt

    End Sub
    Private Sub Show_Customer_by_Accumulate()
        Try
            Dim ds As New DataSet
            ' Expects the filled set to contain a table named "Customer". If it does not, reading
            ' its DefaultView throws, the message box shows, and dt keeps its earlier table.
            AccumulateObj.Select_Customer_Accumulate(ds)
            CustomerGrid.DataSource = ds.Tables("Customer").DefaultView
            dt = ds.Tables("Customer")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Customer_by_Accumulate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub ShowCustomerFilter()
        ' The grid is disabled under a wait cursor while the view is built, and Finally restores
        ' both even when the filter expression fails, such as when dt has no DiscSeq column.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        CustomerGrid.Enabled = False
        Dim dvFilter As DataView
        Try
            ' This is a fresh view over dt; any search filter on dt's default view is added to
            ' its RowFilter.
            dvFilter = New DataView(dt)
            ' If none of the three buttons is checked, the new view keeps an empty filter, the
            ' same as All.
            If rdoBtnAll.Checked = True Then
                dvFilter.RowFilter = ""
            ElseIf rdoBtnNotSet.Checked = True Then
                dvFilter.RowFilter = " DiscSeq = ''"
            ElseIf rdoBtnSet.Checked = True Then
                dvFilter.RowFilter = " DiscSeq <> ''"
            End If
            If dt.DefaultView.RowFilter <> "" Then
                If dvFilter.RowFilter = "" Then
                    dvFilter.RowFilter = dt.DefaultView.RowFilter
                Else
                    ' With Not Set checked and the search "ab", the result is "( DiscSeq = '') AND
                    ' ( CustNo LIKE '*ab*' OR CustName LIKE '*ab*')".
                    dvFilter.RowFilter = "(" & dvFilter.RowFilter & ") AND (" & dt.DefaultView.RowFilter & ")"
                End If
            End If
            CustomerGrid.DataSource = dvFilter
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowCustomerFilter", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
            CustomerGrid.Enabled = True
        End Try

    End Sub
    Private Sub ShowCustomerData_by_Salesman()
        If _salesman_no = "" Then
            dt = CustObj.Select_By_SalesNo(_salesman_no)
        End If
        CustomerGrid.DataSource = dt.DefaultView
    End Sub
    Private Sub frmLookupCustomer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)

        ' The panel with the three DiscSeq radio buttons appears only when the discount or
        ' price-list view is requested.
        If _View_Customer_Discount = True OrElse _View_Customer_PriceList = True Then
            pnlSet.Enabled = True
            pnlSet.Visible = True
        Else
            pnlSet.Enabled = False
            pnlSet.Visible = False
            pnlSet.Hide()
        End If
        ' The accumulate flag takes precedence over the period, and an empty or unset period falls
        ' back to ShowCustomerData.
        If _for_accumulate = True Then
            Show_Customer_by_Accumulate()
        ElseIf Me._periodid = "" Then
            ShowCustomerData()
        Else
            ShowCustomerData_HaveAccPur(_periodid)
        End If

        ' The accumulate path loads dt from the accumulate data set, so this count covers it too.
        xpcTotalRecord.Text = "Total  " & dt.Rows.Count & " Record"
        txtSearch.Focus()
    End Sub
    ''' <summary>
    ''' Also handles a double-click on the grid. It does nothing on an empty grid and otherwise
    ''' reads ColCustNo from the first selected row before setting DialogResult, which closes the
    ''' modal dialog.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, CustomerGrid.DoubleClick
        If CustomerGrid.Rows.Count > 0 Then
            _custno = CustomerGrid.SelectedRows(0).Cells("ColCustNo").Value
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Private Sub frmLookupCustomer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Asc of the typed character is compared with the Keys values for Enter and Escape, so
        ' either key acts like the matching button.
        If Asc(e.KeyChar) = Keys.Enter Then
            btnOK_Click(Me, EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnCancel_Click(Me, EventArgs.Empty)
        End If
    End Sub
    Private Sub CustomerGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CustomerGrid.KeyDown
        ' Marking Enter handled stops the grid's own Enter handling, and the form-level KeyPress
        ' can then confirm the selection.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub

    Private Sub rdoBtnAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBtnAll.CheckedChanged
        ' CheckedChanged fires on the button losing its check as well as the one gaining it, and
        ' this test runs the filter once per switch.
        If rdoBtnAll.Checked Then
            ShowCustomerFilter()
        End If
    End Sub

    Private Sub rdoBtnNotSet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBtnNotSet.CheckedChanged
        If rdoBtnNotSet.Checked Then
            ShowCustomerFilter()
        End If
    End Sub

    Private Sub rdoBtnSet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBtnSet.CheckedChanged
        If rdoBtnSet.Checked Then
            ShowCustomerFilter()
        End If
    End Sub

    Private Sub Filter_Product_Text()
        Try

            ' The search acts on dt.DefaultView. While the grid shows a view built by
            ' ShowCustomerFilter, that view is rebuilt so it takes the search as well.
            dt.DefaultView.RowFilter = " CustNo LIKE '*" & EscapeLikeValue(txtSearch.Text.Trim) & "*' OR CustName LIKE '*" & EscapeLikeValue(txtSearch.Text.Trim) & "*'"
            ' The grid shows a view other than dt.DefaultView only after ShowCustomerFilter has
            ' run, so this test tells which view's count to display.
            If TypeOf CustomerGrid.DataSource Is DataView AndAlso CustomerGrid.DataSource IsNot dt.DefaultView Then
                ShowCustomerFilter()
                xpcTotalRecord.Text = "Total  " & CType(CustomerGrid.DataSource, DataView).Count & " Record"
            Else
                xpcTotalRecord.Text = "Total  " & dt.DefaultView.Count & " Record"
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Each change to the text reapplies the filter and updates the count.
        Filter_Product_Text()
    End Sub
End Class
