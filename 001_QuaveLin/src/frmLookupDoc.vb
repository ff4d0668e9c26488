''' <summary>
''' Reference document lookup of transfer to van, transfer between vans, invoice, invoice from
''' order booking and credit note, on the lookups of Request that nothing
''' else calls. The kind given to New chooses the list: none for the vans' open requests
''' (Select_Request_Lookup), "OB" for the pending order bookings (Select_OrderBooking_Lookup),
''' "ORDERBOOKING_35" for those not yet invoiced (Select_OrderBooking_35_Lookup), "CN" for the
''' pending returns or, with Invoice chosen, the invoices a credit note may return
''' (Select_PreCN_Lookup; CN_Invoice tells which). What is typed in the search box narrows the
''' list by document or sales number; the chosen number is handed back in DocNo.
''' </summary>
Public Class frmLookupDoc
    Private _kind As String = ""
    Private _docno As String = ""
    Private _cn_invoice As Boolean = False
    Private RequestObj As New Request
    Private dsDoc As New DataSet

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal iKind As String)
        MyBase.New()
        InitializeComponent()
        _kind = iKind
    End Sub

    ''' <summary>
    ''' Empty until a row is chosen; read it only after DialogResult.OK.
    ''' </summary>
    Friend ReadOnly Property DocNo() As String
        Get
            Return _docno
        End Get
    End Property

    ''' <summary>
    ''' True when the chosen "CN" reference is an invoice rather than a return document.
    ''' </summary>
    Friend ReadOnly Property CN_Invoice() As Boolean
        Get
            Return _cn_invoice
        End Get
    End Property

    Private Sub frmLookupDoc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        ' Only a credit note chooses between its returns and its invoices.
        rdoPreCN.Visible = (_kind = "CN")
        rdoInvoice.Visible = (_kind = "CN")
        Show_Document()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Document()
        Try
            dsDoc = New DataSet
            Select Case _kind
                Case "CN" : RequestObj.Select_PreCN_Lookup(dsDoc, rdoInvoice.Checked)
                Case "ORDERBOOKING_35" : RequestObj.Select_OrderBooking_35_Lookup(dsDoc)
                Case "OB" : RequestObj.Select_OrderBooking_Lookup(dsDoc)
                Case Else : RequestObj.Select_Request_Lookup(dsDoc)
            End Select
            dgDocument.AutoGenerateColumns = False
            dgDocument.DataSource = dsDoc.Tables("ReqHeader").DefaultView
            Filter_Document()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Filter_Document()
        Dim Word As String = txtSearch.Text.Trim.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
        If Word = "" Then
            dsDoc.Tables("ReqHeader").DefaultView.RowFilter = ""
        Else
            dsDoc.Tables("ReqHeader").DefaultView.RowFilter = "ReqNo LIKE '%" & Word & "%' OR SalesNo LIKE '%" & Word & "%'"
        End If
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Try
            Filter_Document()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "txtSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdoInvoice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoInvoice.CheckedChanged
        If Me.Visible Then Show_Document()
    End Sub

    Private Sub dgDocument_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDocument.DoubleClick
        btnSelect.PerformClick()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            With dgDocument
                If .RowCount > 0 AndAlso .CurrentRow IsNot Nothing Then
                    _docno = CV.String(.Item("ColDocNo", .CurrentRow.Index).Value)
                    _cn_invoice = (_kind = "CN" AndAlso rdoInvoice.Checked)
                Else
                    ' With an empty list the dialog stays open.
                    _docno = ""
                    Exit Sub
                End If
            End With
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
