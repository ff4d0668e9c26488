''' <summary>
''' Shows transport documents filtered by transaction-type checkboxes and the branch, lets the user
''' tick rows, and returns the ticked document numbers as one comma-separated string of quoted
''' values. Each checkbox change calls Load_Lookup. Load_Lookup builds a list of type codes and
''' passes it with BranchCode to Transport.Lookup_Transport, which fills the shared dsData table
''' that the grid is bound to. Clicking a row toggles its check cell and keeps Select All in step.
''' On Select, Selected_Document gathers the ticked rows into Selected_DocNo and _count_docno, and
''' the dialog closes with OK only when that count is above zero.
''' </summary>
Public Class frmLookupTransport

    Friend Property Browse_Invoice As Boolean
    ''' <summary>
    ''' Filled only by Selected_Document with no trailing comma; for example, two ticked rows give
    ''' their two CSQ results joined by one comma.
    ''' </summary>
    Private _Selected_DocNo As String = ""
    Friend ReadOnly Property Selected_DocNo As String
        Get
            Return _Selected_DocNo
        End Get
    End Property
    Friend Property BranchCode As String = ""
    ''' <summary>
    ''' Number of ticked rows found by the last Selected_Document run; btnSelect_Click keeps the
    ''' dialog open while it is zero.
    ''' </summary>
    Private _count_docno As Integer = 0

    Private TransportObj As New Transport
    ''' <summary>
    ''' Lives as long as the form, so each reload clears and refills the same "Lookup_Transport"
    ''' table the grid is bound to.
    ''' </summary>
    Dim dsData As New DataSet

#Region "Form Event"
    Private Sub frmLookupTransport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call LanguageRM.Set_Language(Me)

        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Load_Lookup"
    Private Sub Load_Lookup()
        Cursor.Current = Cursors.WaitCursor
        dgvLookup.Enabled = False
        Try
            ' The table does not exist before the first lookup, so Clear fails then; the empty
            ' Catch lets that first load go ahead.
            dsData.Tables("Lookup_Transport").Clear()
        Catch ex As Exception

        End Try

        ' Each ticked box adds its quoted code, with a comma before every code but the first; for
        ' example, boxes 3 and 7 ticked give CSQ("3") and CSQ("7") joined by a comma.
        Dim TransacTypeIN As String = ""

        Try
            If Me.chbTransacType_3.Checked = True Then
                If TransacTypeIN.Equals("") = False Then
                    TransacTypeIN += ","
                End If
                TransacTypeIN += mFunction.CSQ("3")
            End If

            If Me.chbTransacType_1.Checked = True Then
                If TransacTypeIN.Equals("") = False Then
                    TransacTypeIN += ","
                End If
                TransacTypeIN += mFunction.CSQ("1")
            End If

            If Me.chbTransacType_7.Checked = True Then
                If TransacTypeIN.Equals("") = False Then
                    TransacTypeIN += ","
                End If
                TransacTypeIN += mFunction.CSQ("7")
            End If


            If Me.chbTransacType_4.Checked = True Then
                If TransacTypeIN.Equals("") = False Then
                    TransacTypeIN += ","
                End If
                TransacTypeIN += mFunction.CSQ("4")
            End If

            ' With no box ticked, the list holds a single quoted empty value, so the list passed
            ' on is never blank.
            If TransacTypeIN.Equals("") = True Then
                TransacTypeIN = mFunction.CSQ("")
            End If

            TransportObj.Lookup_Transport(dsData, TransacTypeIN, BranchCode)

            dgvLookup.DataSource = dsData.Tables("Lookup_Transport").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Load_Lookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs in Finally, so the record count updates even when the lookup throws; it then
            ' counts whatever rows the grid still shows.
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") + "  " + dgvLookup.RowCount.ToString("###0") + "  " + LanguageRM.Get_Language("Record(s).")
            Cursor.Current = Cursors.Default
            dgvLookup.Enabled = True
        End Try
    End Sub
#End Region

#Region "Filter_Lookup"
    Private Sub Filter_Lookup()
        Cursor.Current = Cursors.WaitCursor
        Try
        Catch ex As Exception
        Finally
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") + "  " + dgvLookup.RowCount.ToString("###0") + "  " + LanguageRM.Get_Language("Record(s).")
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Form DataGridView"
    Private Sub dgvLookup_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLookup.CellClick
        Try
            ' Column 0 is the check column, and it flips on a click in any cell of the row, not
            ' only on the checkbox.
            Dim v_Checked As Boolean = dgvLookup.Item(0, e.RowIndex).Value()
            dgvLookup.Item(0, e.RowIndex).Value = Not v_Checked

            ' Unticking a row means not every row is ticked, so Select All is cleared. Its handler
            ' is detached meanwhile, or clearing the box would untick every row.
            If v_Checked = True Then
                RemoveHandler chbSelectAll.CheckedChanged, AddressOf chbSelectAll_CheckedChanged
                chbSelectAll.Checked = False
                AddHandler chbSelectAll.CheckedChanged, AddressOf chbSelectAll_CheckedChanged
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvLookup_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLookup.CellContentClick

    End Sub
#End Region

#Region "Form Button"
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            If dgvLookup.Rows.Count > 0 Then
                Call Selected_Document()

                ' With zero ticked rows the dialog stays open with a message. Otherwise, setting
                ' DialogResult closes the modal form, and the caller can then read Selected_DocNo.
                If _count_docno = 0 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Product", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
#End Region

#Region "Selected_Document"
    Private Function Selected_Document() As Boolean
        Dim pReturn As Boolean = False
        Try
            ' Reset first, so a second Select press does not append to the previous result.
            _Selected_DocNo = ""
            _count_docno = 0
            For Each dgvRow As DataGridViewRow In dgvLookup.Rows
                If CBool(dgvRow.Cells("ColChecked").Value) = True Then
                    _Selected_DocNo &= mFunction.CSQ(CStr(dgvRow.Cells("ColDocNo").Value))
                    _Selected_DocNo &= ","
                    _count_docno += 1
                End If
                Application.DoEvents()
            Next
            ' Removes the comma added after the last document number.
            If _Selected_DocNo.EndsWith(",") = True Then
                _Selected_DocNo = _Selected_DocNo.Substring(0, _Selected_DocNo.Length - 1)
            End If
        Catch ex As Exception
            pReturn = False
            MessageBox.Show(ex.Message, "Selected_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return pReturn
    End Function
#End Region

    ''' <summary>
    ''' Every type checkbox reloads the grid from the data source, so ticks made in the grid are
    ''' lost on each filter change.
    ''' </summary>
    Private Sub chbTransacType_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbTransacType_3.CheckedChanged
        Load_Lookup()
    End Sub

    Private Sub chbTransacType_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbTransacType_1.CheckedChanged
        Load_Lookup()
    End Sub

    Private Sub chbTransacType_7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbTransacType_7.CheckedChanged
        Load_Lookup()
    End Sub

    Private Sub chbTransacType_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbTransacType_4.CheckedChanged
        Load_Lookup()
    End Sub

    Private Sub chbSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.CheckedChanged
        Try
            For Each dgvRow As DataGridViewRow In dgvLookup.Rows
                ' Gives every row the box's state, so it ticks all rows or unticks all rows.
                dgvRow.Cells("ColChecked").Value = chbSelectAll.Checked
                Application.DoEvents()
            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
