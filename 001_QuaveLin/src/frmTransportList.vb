''' <summary>
''' Lists transport document headers filtered by status, transport and date range, and opens a
''' detail form to create or view a document. On load the form applies the current language and
''' enables New from the group's permission for the task. It then fills the transport combo and
''' loads the matching headers into the grid. Grid clicks store the chosen document number. View and
''' New open frmTransportView modally, then clear the selection and reload the list through
''' btnLoadData. GroupID and TaskID must be set before the form is shown, since the permission
''' lookup and the child forms read them.
''' </summary>
Public Class frmTransportList

    Private _GroupID As String
    Private _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As New GroupPermission.GroupPermissionRecord
    Dim SysConfObj As New SysConf

    Dim TransportObj As New Transport
    ''' <summary>
    ''' One DataSet holds both the "Transport" table used by the combo and the "TransportHeader"
    ''' table used by the grid.
    ''' </summary>
    Dim dsData As New DataSet
    ''' <summary>
    ''' An empty string means no document is selected, and btnView refuses to open anything in that
    ''' state.
    ''' </summary>
    Dim Selected_DocNo As String = ""
    Dim Loaded_ComboBox As Boolean = False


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

    Private Sub frmTransportList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Call Set_Permission()
        ' The first status is picked before the headers load, because Show_TransportHeader reads
        ' SelectedItem and would throw, silently, with no selection.
        cboDocStatus.SelectedIndex = 0
        Call Show_Transport()
        Loaded_ComboBox = True
        ' Headers load only after the combo is bound, since the query takes
        ' cboTransport.SelectedValue as its transport filter.
        Call Show_TransportHeader()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Set_Permission()
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        ' Only the Created right is checked here, and it gates New alone; viewing existing
        ' documents is not restricted on this form.
        If rGroupPermission.Created = RecordPermission.Allow Then
            buttonNew.Enabled = True
        Else
            buttonNew.Enabled = False
        End If

    End Sub
    Private Sub Show_Transport()
        Try
            TransportObj.Select_Transport_All(dsData)
            With cboTransport
                .DisplayMember = "Description"
                .ValueMember = "Code"
                .DataSource = dsData.Tables("Transport").DefaultView
                ' Going to -1 and then 0 leaves the first transport selected after binding. With
                ' an empty table, setting 0 throws and the catch shows the message.
                .SelectedIndex = -1
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Transport")
            Exit Sub
        End Try

    End Sub


    Private Sub Show_TransportHeader()
        Cursor.Current = Cursors.WaitCursor
        Try
            ' On the first call the "TransportHeader" table does not exist yet, so Tables returns
            ' Nothing and Clear throws. The empty catch ignores that case.
            dsData.Tables("TransportHeader").Clear()
        Catch ex As Exception
        End Try

        Try
            ' Filters are the status text, the transport code and both dates converted by
            ' CV.StringDateEN. Any failure leaves the grid unchanged with no message, while
            ' Finally still restores the cursor.
            TransportObj.Select_Header(dsData, cboDocStatus.SelectedItem.ToString, cboTransport.SelectedValue.ToString _
                                                                                 , CV.StringDateEN(dtFromDate.Value) _
                                                                                   , CV.StringDateEN(dtToDate.Value))
            With dgvHeaderList
                .DataSource = dsData.Tables("TransportHeader").DefaultView
            End With

        Catch ex As Exception

        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    Private Sub buttonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonNew.Click
        Try


            With New frmTransportView
                .GroupID = _GroupID
                .TaskID = _TaskID
                .New_Document = True
                .DocumentNo = ""
                .ShowDialog()
                .Dispose()
                .Close()
            End With
            ' The selection is cleared after the dialog closes so the reloaded list does not keep
            ' a document number from before the reload.
            Selected_DocNo = ""
            btnLoadData.PerformClick()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cboDocStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDocStatus.SelectedIndexChanged

    End Sub

    Private Sub cboTransport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTransport.SelectedIndexChanged

    End Sub

    Private Sub dtFromDate_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtFromDate.CloseUp

    End Sub

    Private Sub dtToDate_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtToDate.CloseUp

    End Sub

    Private Sub dtFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtFromDate.ValueChanged

    End Sub

    Private Sub dtToDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtToDate.ValueChanged

    End Sub

    Private Sub dgvHeaderList_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHeaderList.CellClick
        Try
            With dgvHeaderList
                ' Clicking a column header gives RowIndex -1, which makes Item throw. The empty
                ' catch leaves the previous selection in place.
                Selected_DocNo = .Item("ColDocNo", e.RowIndex).Value.ToString
            End With

        Catch ex As Exception

        End Try

    End Sub

    Private Sub dgvHeaderList_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHeaderList.CellContentClick

    End Sub

    Private Sub dgvHeaderList_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHeaderList.CellDoubleClick
        Try
            With dgvHeaderList
                Selected_DocNo = .Item("ColDocNo", e.RowIndex).Value.ToString
            End With
            ' A double-click selects the row and reuses btnView's path, including its
            ' empty-selection check.
            btnView.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnLoadData_Click(sender As System.Object, e As System.EventArgs) Handles btnLoadData.Click
        Try
            Call Show_TransportHeader()
        Catch ex As Exception
        End Try

    End Sub


    Private Sub btnView_Click(sender As System.Object, e As System.EventArgs) Handles btnView.Click

        ' This guard stops the detail form from opening in edit mode with a blank document number.
        If Selected_DocNo.Equals("") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language(""), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            With New frmTransportView
                .GroupID = _GroupID
                .TaskID = _TaskID
                .New_Document = False
                .DocumentNo = Selected_DocNo
                .ShowDialog()
                .Dispose()
                .Close()
            End With
            Selected_DocNo = ""
            btnLoadData.PerformClick()
        Catch ex As Exception

        End Try

    End Sub
End Class
