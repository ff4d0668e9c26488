''' <summary>
''' Lookup of the reference document a document screen is made from, by the kind its caller names:
''' "CN" the pending returns or the invoices a credit note is made against (CN_Invoice tells
''' which was chosen), "ORDERBOOKING_35" the order bookings not yet invoiced, "ORDERBOOKING" every
''' pending order booking, and no kind the open stock requests. The caller reads DocNo after an
''' OK result.
''' </summary>
Public Class frmLookupDoc

    Private _DocType As String = ""
    Private _docno As String = ""
    Private _CN_Invoice As Boolean = False

    Private dsData As DataSet
    Private RequestObj As New Request
    Private Loaded As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal xDocType As String)
        InitializeComponent()
        _DocType = xDocType
    End Sub

    ''' <summary>
    ''' Empty until a document is chosen with OK.
    ''' </summary>
    Friend ReadOnly Property DocNo() As String
        Get
            Return _docno
        End Get
    End Property
    ''' <summary>
    ''' For "CN": True when the chosen document is an invoice, False when it is a pending return.
    ''' </summary>
    Friend ReadOnly Property CN_Invoice() As Boolean
        Get
            Return _CN_Invoice
        End Get
    End Property

    Private Sub frmLookupDoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        ' Only a credit note chooses between pending returns and invoices.
        pnlCN.Visible = (_DocType = "CN")
        Call Show_Document()
        Loaded = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Document()
        Try
            dsData = New DataSet
            Select Case _DocType
                Case "CN"
                    RequestObj.Select_PreCN_Lookup(dsData, rdoInvoice.Checked)
                Case "ORDERBOOKING_35"
                    RequestObj.Select_OrderBooking_35_Lookup(dsData)
                Case "ORDERBOOKING"
                    RequestObj.Select_OrderBooking_Lookup(dsData)
                Case Else
                    RequestObj.Select_Request_Lookup(dsData)
            End Select
            dgLookup.AutoGenerateColumns = False
            If dsData.Tables.Contains("ReqHeader") Then
                dgLookup.DataSource = dsData.Tables("ReqHeader").DefaultView
                ColCustName.Visible = dsData.Tables("ReqHeader").Columns.Contains("custname")
            Else
                dgLookup.DataSource = Nothing
            End If
            Call Filter_Document()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the documents whose number (or customer name, where listed) holds the typed text.
    ''' </summary>
    Private Sub Filter_Document()
        If dsData Is Nothing OrElse Not dsData.Tables.Contains("ReqHeader") Then Exit Sub
        Dim dt As DataTable = dsData.Tables("ReqHeader")
        Dim xText As String = txtFilter.Text.Trim.Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]")
        If xText = "" Then
            dt.DefaultView.RowFilter = ""
        ElseIf dt.Columns.Contains("custname") Then
            dt.DefaultView.RowFilter = "ReqNo LIKE '%" & xText & "%' OR custname LIKE '%" & xText & "%'"
        Else
            dt.DefaultView.RowFilter = "ReqNo LIKE '%" & xText & "%'"
        End If
    End Sub

    Private Sub txtFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilter.TextChanged
        If Loaded Then Call Filter_Document()
    End Sub

    Private Sub rdoInvoice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoInvoice.CheckedChanged
        If Loaded Then Call Show_Document()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            With dgLookup
                ' On an empty list no document is chosen and the dialog stays open.
                If .RowCount > 0 AndAlso .CurrentRow IsNot Nothing Then
                    _docno = CV.String(.Item("ColDocNo", .CurrentRow.Index).Value)
                    _CN_Invoice = (_DocType = "CN" AndAlso rdoInvoice.Checked)
                Else
                    _docno = ""
                    Exit Sub
                End If
            End With
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect")
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dgLookup_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLookup.CellDoubleClick
        If e.RowIndex >= 0 Then OK_Button.PerformClick()
    End Sub

    Private Sub frmLookupDoc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case Asc(e.KeyChar)
            Case 27
                e.Handled = True
                Cancel_Button.PerformClick()
        End Select
    End Sub

End Class
