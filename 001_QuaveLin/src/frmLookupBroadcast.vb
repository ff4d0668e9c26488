''' <summary>
''' Broadcast message lookup of frmBroadCast_Ver1:
''' lists each message with its date and hands back BroadMessage and BroadDate (yyyy/mm/dd as
''' stored, the form CV.DateStringEN reads).
''' </summary>
Public Class frmLookupBroadcast
    ''' <summary>
    ''' Both return fields start empty and are filled only by btnSelect_Click when the grid has a
    ''' current row, so callers should read them only after DialogResult.OK.
    ''' </summary>
    Private _broadmessage As String = ""
    Private _broaddate As String = ""
    Private BroadCastObj As New BroadCast
    ''' <summary>
    ''' Lookup_BroadCast fills this set once on load, and the grid binds to its "BroadCast" table.
    ''' If that table is missing, DefaultView throws and the catch in Show_Broadcast shows the
    ''' message.
    ''' </summary>
    Private dsBroadcast As New DataSet

    Friend ReadOnly Property BroadMessage() As String
        Get
            Return _broadmessage
        End Get
    End Property
    Friend ReadOnly Property BroadDate() As String
        Get
            Return _broaddate
        End Get
    End Property

    Private Sub frmLookupBroadcast_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Show_Broadcast catches its own errors, so a failed load still reaches the cursor reset
        ' below.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Show_Broadcast()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub Show_Broadcast()
        Try
            BroadCastObj.Lookup_BroadCast(dsBroadcast)
            ' The grid shows MessageBroad and DisplayDate; BroadDate is read from the row on Select.
            dgBroadcast.DataSource = dsBroadcast.Tables("BroadCast").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Broadcast", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgBroadcast_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgBroadcast.DoubleClick
        ' Routing the double-click through the button means both paths share the same row checks
        ' and result handling.
        btnSelect.PerformClick()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            With dgBroadcast
                If .RowCount > 0 AndAlso .CurrentRow IsNot Nothing Then
                    ' DataBoundItem is the DataRowView behind the current grid row, so columns the
                    ' grid does not show, such as BroadDate, can still be read.
                    Dim Row As DataRowView = CType(.CurrentRow.DataBoundItem, DataRowView)
                    _broadmessage = CV.String(Row("MessageBroad"))
                    _broaddate = CV.String(Row("BroadDate"))
                Else
                    ' With an empty grid the dialog stays open.
                    _broadmessage = ""
                    _broaddate = ""
                    Exit Sub
                End If
            End With
            ' Setting DialogResult closes the modal dialog, and only a read row gets here.
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ' Because DialogResult is not set after an error, the dialog stays open.
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
