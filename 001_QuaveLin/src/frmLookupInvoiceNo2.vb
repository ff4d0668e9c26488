''' <summary>
''' A modal dialog that lists the invoices matching a customer and item and returns the one the user
''' picks. The caller sets CustNo, ItemCode, Qty and IsFree before showing it, because Load reads
''' them to fill the header labels and to query Transac.Lookup_Invoice_Item_for_CN into the grid.
''' Select or a double-click copies the current row's invoice number, date and return price into the
''' read-only properties and closes with OK. Cancel closes without changing them.
''' </summary>
Public Class frmLookupInvoiceNo2

    Private _InvoiceNo As String
    Private _InvoiceDate As String
    Private _ReturnPrice As Double
    Private _CustNo As String
    Private _ItemCode As String
    Private _Qty As Int32
    Private _IsFree As Boolean

    Private TransacObj As Transac
    Private CustObj As Customer
    Private ProdObj As Product
    Private dsData As DataSet

    Private Loaded As Boolean

    Public Sub New()

        TransacObj = New Transac
        CustObj = New Customer
        ProdObj = New Product
        dsData = New DataSet
        Loaded = False

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public ReadOnly Property InvoiceNo() As String
        Get
            Return _InvoiceNo
        End Get
    End Property
    Public ReadOnly Property InvoiceDate() As String
        Get
            Return _InvoiceDate
        End Get
    End Property

    Public ReadOnly Property ReturnPrice() As Double
        Get
            Return _ReturnPrice
        End Get
    End Property

    ''' <summary>
    ''' These write-only inputs are read only in Load and Show_Invoice, so setting them after the
    ''' form is shown has no effect.
    ''' </summary>
    Public WriteOnly Property CustNo() As String
        Set(ByVal Value As String)
            _CustNo = Value
        End Set
    End Property
    Public WriteOnly Property ItemCode() As String
        Set(ByVal Value As String)
            _ItemCode = Value
        End Set
    End Property
    Public WriteOnly Property Qty() As Int32
        Set(ByVal Value As Int32)
            _Qty = Value
        End Set
    End Property

    Public WriteOnly Property IsFree() As Boolean
        Set(ByVal Value As Boolean)
            _IsFree = Value
        End Set
    End Property

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            With dgvDetail
                ' With an empty grid the results are blanked and the sub exits before DialogResult
                ' is set, so the dialog stays open.
                If .RowCount > 0 Then
                    ' Each value is read from the selected row and converted to the field's type;
                    ' a failed conversion lands in the Catch, which shows the message and leaves
                    ' the dialog open.
                    _InvoiceNo = .Item("ColInvoiceNo", .CurrentRow.Index).Value
                    _InvoiceDate = .Item("ColInvoiceDate", .CurrentRow.Index).Value
                    _ReturnPrice = .Item("ColReturnPrice", .CurrentRow.Index).Value
                Else
                    _InvoiceNo = ""
                    _InvoiceDate = ""
                    _ReturnPrice = 0.0
                    Exit Sub
                End If
            End With
            ' Setting DialogResult on a modal form closes it and makes ShowDialog return OK.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmLookupDoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        LanguageRM.Set_Language(Me)
        lblCustNo.Text = _CustNo
        lblCustName.Text = CustObj.GetCustomerName(_CustNo)
        lbItemCode.Text = _ItemCode
        lbItemDesc.Text = ProdObj.GetProductName(_ItemCode)

        Call Show_Invoice()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Invoice()
        Loaded = False
        Try
            ' The lookup fills dsData, and the grid binds to its table named "Invoice_Item"; on
            ' failure the message is shown and the grid is left unbound.
            Call TransacObj.Lookup_Invoice_Item_for_CN(dsData, _CustNo, _ItemCode, _Qty, _IsFree)
            dgvDetail.DataSource = dsData.Tables("Invoice_Item")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Invoice")
        Finally
            Loaded = True
        End Try
    End Sub

    Private Sub dgvDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick

    End Sub

    Private Sub dgvDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetail.DoubleClick
        Try
            ' A double-click runs the same selection logic as the Select button, and any exception
            ' is ignored.
            btnSelect.PerformClick()
        Catch ex As Exception

        End Try
    End Sub
End Class
