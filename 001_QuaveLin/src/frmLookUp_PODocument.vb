''' <summary>
''' Lookup dialog that lets the user pick a document from a list filtered by a date range. On load,
''' and whenever either date picker changes, it rebuilds a DataSet through one of three
''' PurchaseOrder lookups, chosen by the form's Tag, and shows the first table in the grid.
''' Selecting, by button or double-click, stores the current row's CGDocNo and closes the form with
''' OK, and the caller then reads it through DocumentNo.
''' </summary>
Public Class frmLookUp_PODocument
    Private _DocumentNo As String = ""
    Friend WriteOnly Property TransacType() As String
        Set(ByVal Value As String)
            _TransacType = Value
        End Set
    End Property
    Private _TransacType As String = ""
    Friend WriteOnly Property Approved() As Boolean
        Set(ByVal Value As Boolean)
            _Approved = Value
        End Set
    End Property
    Private _Approved As Boolean = False
    Private PoObj As New PurchaseOrder
    Private dsDoc As DataSet
    Private dsData As DataSet
    Friend ReadOnly Property DocumentNo() As String
        Get

            Return _DocumentNo
        End Get
    End Property
    Private Sub frmLookUp_PODocument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Set_Language(Me)
        DTPFromDate.Value = Now()
        DTPToDate.Value = Now
        Call ShowPODocList()
        Cursor.Current = Cursors.Default
    End Sub
    Dim xCol0, xCol1, xCol2, xCol3, xCol4 As DataColumn
    Private Sub ShowPODocList()
        Dim sDateFrom As String
        Dim sDateTo As String
        sDateFrom = CV.StringDateEN(DTPFromDate.Value)
        sDateTo = CV.StringDateEN(DTPToDate.Value)
        Try
            dsDoc = New DataSet
            ' The caller must set Tag before showing the form. With any other text no lookup runs,
            ' so dsDoc has no tables, Tables(0) throws, and the catch shows the error.
            Select Case Tag.ToString().Trim
                Case "Purchase Order"
                    PoObj.Lookup_Document(dsDoc, sDateFrom, sDateTo)
                Case "Goods Received Supplier"
                    PoObj.Lookup_DocApproved(dsDoc, sDateFrom, sDateTo)
                Case "View Goods Received Supplier"
                    PoObj.Lookup_ViewDocument(dsDoc, sDateFrom, sDateTo)
            End Select
            dgDocument.DataSource = dsDoc.Tables(0).DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_DocumentList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Dim xCol As DataColumn
    Dim xStatusCol As DataColumn
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            With dgDocument
                ' With an empty grid the values are cleared and DialogResult stays unset, so the
                ' dialog remains open.
                If .RowCount > 0 Then
                    Me._DocumentNo = .Item("CGDocNo", .CurrentRow.Index).Value
                Else
                    Me._DocumentNo = ""
                    Me._TransacType = ""
                    Return
                End If
            End With
            ' Setting DialogResult on a modal form closes it, and ShowDialog returns OK.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LookupGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnSelect_Click(Me, EventArgs.Empty)
    End Sub
    Private Sub dgDocument_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDocument.DoubleClick

        Try
            ' PerformClick goes through btnSelect_Click, which already reports its own errors.
            btnSelect.PerformClick()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Both pickers share this handler, so changing either date re-queries with the current pair.
    ''' </summary>
    Private Sub DTPFromDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTPFromDate.ValueChanged, DTPToDate.ValueChanged
        Call ShowPODocList()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing a modal form this way makes ShowDialog return Cancel.
        Me.Close()
    End Sub
End Class
