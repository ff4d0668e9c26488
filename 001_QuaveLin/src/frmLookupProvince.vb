''' <summary>
''' Lets the user pick one or more provinces from a grid and hands the picks back to the caller. On
''' load, the form applies language text and fills the grid from the Province table that ProvObj
''' loads into dsData. Clicking a row flips the value in its first cell. Select gathers every row
''' whose ColChecked cell is true into the three read-only properties and closes with OK, while
''' Cancel closes without touching them, so callers should read the properties only after an OK
''' result.
''' </summary>
Public Class frmLookupProvince
    Inherits System.Windows.Forms.Form
#Region "Varial"
    Private _provcode As String = ""
    Private _selected_data As String = ""
    Private _selected_data_display As String = ""
    Private _result As Boolean = False
    ''' <summary>
    ''' Filled by ProvObj.Select_Province_View, and its "Province" table is what the grid shows.
    ''' </summary>
    Private dsData As DataSet = New DataSet
    Private ProvObj As Province = New Province
#End Region

#Region "Property"
    Friend ReadOnly Property ProvCode() As String
        Get
            Return _provcode
        End Get
    End Property
    Friend ReadOnly Property Selected_Data() As String
        Get
            Return _selected_data
        End Get
    End Property
    Friend ReadOnly Property Selected_Data_Display() As String
        Get
            Return _selected_data_display
        End Get
    End Property
#End Region

#Region "Form & Control"
    Private Sub frmLookupProvince_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        'set data
        Call Show_Province()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Show_Province()
        Cursor.Current = Cursors.WaitCursor
        Try
            'select data
            Call ProvObj.Select_Province_View(dsData)
            'add to grid
            dgData.DataSource = dsData.Tables("Province").DefaultView

            ' The "###0" format prints at least one digit, so an empty grid reads "Total  0
            ' Record(s).".
            xpcTotalRecord.Text = LanguageRM.Get_Language("Total") + "  " + dgData.RowCount.ToString("###0") + "  " + LanguageRM.Get_Language("Record(s).")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds all three outputs from scratch on each call, joining checked rows with commas; with
    ''' codes A and C checked, codes become CSQ(A),CSQ(C) and display becomes descA,descC.
    ''' </summary>
    Private Function Selected_Province() As Boolean
        _result = False
        Try
            _provcode = ""
            _selected_data = ""
            _selected_data_display = ""

            For Each R As DataGridViewRow In dgData.Rows
                ' CBool of an unset (Nothing) cell gives False, so untouched rows are skipped.
                If CBool(R.Cells("ColChecked").Value) Then 'check select ?.
                    If _selected_data.Length > 0 Then _selected_data &= ","
                    _selected_data &= CSQ(CStr(R.Cells("ColCode").Value))
                    If _selected_data_display.Length > 0 Then _selected_data_display &= ","
                    _selected_data_display &= R.Cells("ColProvDesc").Value
                    _result = True
                End If
                Windows.Forms.Application.DoEvents()
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Selected_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _result
    End Function
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' With no rows the handler does nothing and the dialog stays open.
            If dgData.Rows.Count > 0 Then
                If Selected_Province() Then
                    ' Setting DialogResult closes a form shown with ShowDialog and returns OK to
                    ' the caller.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Province", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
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

    Private Sub dgData_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgData.CellContentClick

    End Sub

    ''' <summary>
    ''' Any cell click in a row toggles column 0, not just clicks on the check box. A header click
    ''' has RowIndex -1, and the resulting exception is swallowed.
    ''' </summary>
    Private Sub dgData_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgData.CellClick
        Try
            Dim chk As Boolean = CBool(dgData.Item(0, e.RowIndex).Value())
            dgData.Item(0, e.RowIndex).Value() = Not chk
        Catch ex As Exception
        End Try
    End Sub
End Class
