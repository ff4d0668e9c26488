Imports System.Windows.Forms
Public Class frmLookupAmphur
    Private _amphurcode As String = ""
    Private _selected_data As String = ""
    Private _selected_data_display As String = ""
    Private _filter As String = ""
    Private _result As Boolean = False

    Dim dsData As New DataSet
    Dim AmphurObj As New Amphur

    Friend ReadOnly Property AmphurCode() As String
        Get
            AmphurCode = _amphurcode
        End Get
    End Property

    Friend ReadOnly Property Selected_Data() As String
        Get
            Selected_Data = _selected_data
        End Get
    End Property

    Friend ReadOnly Property Selected_Data_Display() As String
        Get
            Selected_Data_Display = _selected_data_display
        End Get
    End Property

    ''' <summary>
    ''' Set this before showing the dialog. Load reads it both as the label text and as the query
    ''' condition.
    ''' </summary>
    Friend WriteOnly Property Filter() As String
        Set(ByVal value As String)
            _filter = value
        End Set
    End Property

    Private Sub frmLookupAmphur_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Set language
        Call LanguageRM.Set_Language(Me)

        lblFilter.Text = _filter
        Call Show_Amphur()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub Show_Amphur()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            Call AmphurObj.Select_Amphur_View(dsData, _filter)
            ' The grid binds by DataPropertyName, so the "Amphur" table needs the columns
            ' UseChecked, AmphurCode, AmphurDesc and ProvDesc.
            dgData.DataSource = dsData.Tables("Amphur").DefaultView

            ' RowCount is the number of data rows only, since adding rows is turned off.
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & dgData.RowCount.ToString("###0") & "  " & LanguageRM.Get_Language("Record(s).")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Function Selected_Amphur() As Boolean
        _result = False
        Try
            _amphurcode = ""
            _selected_data = ""

            For Each row As DataGridViewRow In dgData.Rows
                If CBool(row.Cells("ColChecked").Value) = True Then

                    If _selected_data.Length > 0 Then
                        _selected_data &= ","
                    End If
                    ' Items are joined with a comma only between them: ticked rows A and B give
                    ' CSQ(A),CSQ(B).
                    _selected_data &= CSQ(row.Cells("ColCode").Value)

                    If _selected_data_display.Length > 0 Then
                        _selected_data_display &= ","
                    End If
                    ' Same order as the query list, with the district names.
                    _selected_data_display &= row.Cells("ColAmphur").Value

                    _result = True
                End If
                Application.DoEvents()
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Selected_Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Selected_Amphur = _result
    End Function

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' On an empty grid, Select does nothing and the dialog stays open without a message.
            If dgData.Rows.Count > 0 Then
                If Selected_Amphur() = True Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Else
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Amphur", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub dgData_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgData.CellContentClick
    End Sub

    ''' <summary>
    ''' Any cell click flips the tick in column 0, because the grid is read-only and the checkbox
    ''' cannot be edited directly. Column 0 must stay ColChecked.
    ''' </summary>
    Private Sub dgData_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgData.CellClick
        Dim _status As Boolean
        Try
            ' A header click gives RowIndex -1, so Item throws and the empty Catch ignores it,
            ' leaving no row changed.
            _status = CBool(dgData.Item(0, e.RowIndex).Value)
            dgData.Item(0, e.RowIndex).Value = Not _status
        Catch ex As Exception

        End Try
    End Sub

End Class
