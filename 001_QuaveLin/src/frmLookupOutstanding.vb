' A dialog lists a customer's outstanding documents, lets the user tick rows, and hands the ticked
' document numbers back to the caller. The caller sets CustNo and CustName before showing it.
' Load_Lookup fills the grid through the Outstanding object, filtered by the temporary/normal
' radio buttons and optionally a date range, and runs again whenever one of those filters changes.
' Each tick change recomputes the displayed balance total through Summary_Balance. On Select,
' Selected_Document collects the ticked numbers, and the dialog returns OK only when at least one
' row is ticked.
Option Explicit On
Imports System.Windows.Forms
Public Class frmLookupOutstanding

#Region "Define Variable"
    ''' <summary>
    ''' Comma-separated ticked document numbers, each passed through CSQ; filled by
    ''' Selected_Document when Select is clicked.
    ''' </summary>
    Friend ReadOnly Property Selected_DocNo() As String
        Get
            Return _Selected_DocNo
        End Get
    End Property
    ''' <summary>
    ''' Mirrors rdoTemporary as of the last radio-button change.
    ''' </summary>
    Friend ReadOnly Property IsTemporary() As Boolean
        Get
            Return _IsTemporary
        End Get
    End Property
    ''' <summary>
    ''' Must be set before the form loads, because Load shows it and every Load_Lookup call filters
    ''' by it.
    ''' </summary>
    Friend Property CustNo() As String
        Get
            Return _CustNo
        End Get
        Set(ByVal value As String)
            _CustNo = value
        End Set
    End Property
    Friend Property CustName() As String
        Get
            Return _CustName
        End Get
        Set(ByVal value As String)
            _CustName = value
        End Set
    End Property
    Friend ReadOnly Property Selected_Balance() As Double
        Get
            Return _Selected_Balance
        End Get
    End Property

    Dim _Selected_DocNo As String = ""
    Dim _IsTemporary As Boolean = False
    Dim _CustNo As String = ""
    Dim _CustName As String = ""
    Dim _Selected_Balance As Double = 0
    ''' <summary>
    ''' Count of ticked rows from the last Selected_Document call; btnSelect refuses to close when
    ''' it is zero.
    ''' </summary>
    Dim _count_docno As Integer = 0
    Dim OutstandingObj As New Outstanding
    ''' <summary>
    ''' Replaced on every Load_Lookup call; the grid binds to its "Lookup_Outstanding" table.
    ''' </summary>
    Dim dsData As New DataSet
#End Region

#Region "Load Form"
    Private Sub frmLookupOutstanding_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call Set_Language(Me)
        lblCustName.Text = CustNo & "    " & CustName
        Call Load_Lookup()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "load lookup"
    ''' <summary>
    ''' The grid is disabled during the fetch so that cell clicks cannot toggle rows mid-reload; it
    ''' is re-enabled in Finally even when the query fails.
    ''' </summary>
    Private Sub Load_Lookup()
        Cursor.Current = Cursors.WaitCursor
        dgvLookup.Enabled = False
        Try
            dsData = New DataSet
            ' With All Date ticked, empty strings are passed for both dates; otherwise both
            ' pickers are formatted by CV.StringDateEN.
            If chbAllDate.Checked = True Then
                OutstandingObj.Lookup_Outstanding(dsData, CustNo, rdoTemporary.Checked, "", "")
            Else
                OutstandingObj.Lookup_Outstanding(dsData, CustNo, rdoTemporary.Checked, CV.StringDateEN(DTPFromDate.Value), CV.StringDateEN(DTPToDate.Value))
            End If
            dgvLookup.DataSource = dsData.Tables("Lookup_Outstanding").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Load_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even after an error, so the count then reflects whatever rows are still bound.
            xpcTotalRecord.Text = Get_Language("Total") & "  " & _
                       dgvLookup.RowCount.ToString("###0") & "  " & Get_Language("Record(s).")
            Cursor.Current = Cursors.Default
            dgvLookup.Enabled = True
        End Try
    End Sub
#End Region

#Region "Selected Temporary or Normal"
    ''' <summary>
    ''' Both radio handlers read rdoTemporary directly, so either one leaves _IsTemporary and the
    ''' query consistent.
    ''' </summary>
    Private Sub rdoNormal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNormal.CheckedChanged
        _IsTemporary = rdoTemporary.Checked
        Call Load_Lookup()
    End Sub
    Private Sub rdoTemporary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoTemporary.CheckedChanged
        _IsTemporary = rdoTemporary.Checked
        Call Load_Lookup()
    End Sub
#End Region

#Region "Select All"
    ''' <summary>
    ''' Ticks or unticks every row to match the box; errors are swallowed, but the total is still
    ''' recalculated in Finally.
    ''' </summary>
    Private Sub chbSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.CheckedChanged
        Try
            For Each r As DataGridViewRow In dgvLookup.Rows
                r.Cells("ColChecked").Value = chbSelectAll.Checked
                Application.DoEvents()
            Next
        Catch ex As Exception
        Finally
            Call Summary_Balance()
        End Try
    End Sub
#End Region

#Region "Select Button"
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' With an empty grid, nothing happens and the dialog stays open.
            If dgvLookup.Rows.Count > 0 Then
                Call Selected_Document()
                If _count_docno = 0 Then
                    MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Outstanding", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    ' Setting DialogResult closes a modally shown form; the caller then reads
                    ' Selected_DocNo.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Cancel Button"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
#End Region

#Region "Check Selected DocNo"
    ''' <summary>
    ''' Rebuilds both fields from scratch on each call; for example, ticking rows A and C yields
    ''' CSQ(A) &amp; "," &amp; CSQ(C) and a count of 2.
    ''' </summary>
    Private Function Selected_Document() As Boolean
        Selected_Document = False
        Try
            _Selected_DocNo = ""
            _count_docno = 0
            For Each r As DataGridViewRow In dgvLookup.Rows
                If CBool(r.Cells("ColChecked").Value) = True Then
                    _Selected_DocNo &= CSQ(CStr(r.Cells("ColInvNo").Value))
                    _Selected_DocNo &= ","
                    _count_docno += 1
                End If
                Application.DoEvents()
            Next
            ' Drops the trailing comma; with nothing ticked, the string stays empty.
            If _Selected_DocNo.EndsWith(",") Then
                _Selected_DocNo = _Selected_DocNo.Substring(0, _Selected_DocNo.Length - 1)
            End If
        Catch ex As Exception
            Selected_Document = False
            MessageBox.Show(ex.Message, "Selected_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "dgvLookup CellClick"
    Private Sub dgvLookup_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLookup.CellContentClick

    End Sub
    ''' <summary>
    ''' Clicking any cell in a row toggles the value in column 0 of that row.
    ''' </summary>
    Private Sub dgvLookup_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLookup.CellClick
        Try
            Dim status As Boolean = CBool(dgvLookup.Item(0, e.RowIndex).Value)
            dgvLookup.Item(0, e.RowIndex).Value = Not (status)
            ' status holds the old value, so True means the row was just unticked; chbSelectAll is
            ' cleared with its handler detached so the other rows keep their ticks.
            If status = True Then
                RemoveHandler chbSelectAll.CheckedChanged, AddressOf chbSelectAll_CheckedChanged
                chbSelectAll.Checked = False
                AddHandler chbSelectAll.CheckedChanged, AddressOf chbSelectAll_CheckedChanged
            End If
        Catch ex As Exception
        Finally
            Call Summary_Balance()
        End Try
    End Sub
#End Region

#Region "Summary Balance"
    ''' <summary>
    ''' Sums ColBalance over ticked rows through CV.Double; ticked balances of 1200.5 and 300 show
    ''' "1,500.50". An error stops the sum, but the partial total is still displayed.
    ''' </summary>
    Private Sub Summary_Balance()
        Dim _SumBalance As Double = 0
        Try
            For Each R As DataGridViewRow In dgvLookup.Rows
                If CBool(R.Cells("ColChecked").Value) = True Then
                    _SumBalance += CV.Double(R.Cells("ColBalance").Value)
                End If
                Application.DoEvents()
            Next
        Catch ex As Exception
        Finally
            lblTotalBalance.Text = _SumBalance.ToString("#,##0.00")
        End Try
    End Sub
#End Region

#Region "From Date and To Date"
    Private Sub DTPFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTPFromDate.ValueChanged

    End Sub

    ''' <summary>
    ''' Reloads only when the calendar drop-down closes; the ValueChanged handlers are empty, so
    ''' typing a date triggers no reload.
    ''' </summary>
    Private Sub DTPFromDate_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTPFromDate.CloseUp
        Call Load_Lookup()
    End Sub

    Private Sub DTPToDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTPToDate.ValueChanged

    End Sub

    Private Sub DTPToDate_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTPToDate.CloseUp
        Call Load_Lookup()
    End Sub
#End Region

#Region "CheckedChanged All Date"
    Private Sub chbAllDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllDate.CheckedChanged
        ' The date panel is disabled while All Date is ticked, since the dates are ignored then.
        pnlDate.Enabled = Not chbAllDate.Checked
        Call Load_Lookup()
    End Sub
#End Region

End Class
