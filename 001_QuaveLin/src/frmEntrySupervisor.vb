''' <summary>
''' A Windows Forms dialog, built on frmEntryMaster, for adding or editing a supervisor record with
''' a number and a name. The caller sets NewRow, and SupNo for edits, before the form loads. Load
''' clears both fields. When editing, it also locks the number box and fills the fields from
''' SupObj.GetSupervisor. Saving, from the button or F10, requires both fields to be non-empty and
''' calls AddSupervisor or EditSupervisor according to NewRow. On success it stores the number,
''' marks gUpdateStatus complete and sets DialogResult to OK.
''' </summary>
Public Class frmEntrySupervisor
    'frmEntryMaster
    Inherits frmEntryMaster

    'Business object
    Dim SupObj As New Supervisor

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Dim _newrow As Boolean
    Public Property NewRow() As Boolean
        Get
            NewRow = _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property

    Dim _supno As String
    Public Property SupNo() As String
        Get
            SupNo = _supno
        End Get
        Set(ByVal Value As String)
            _supno = Value
        End Set
    End Property

    Private Sub ClearInput()

        txtSupNo.Text = ""
        txtSupName.Text = ""


    End Sub

    Private Sub ShowData()
        Dim RsSh As New DataSet
        Dim RowSh As DataRow

        ' Only the first returned row is used. If no row matches, the fields stay empty from
        ' ClearInput.
        RsSh = SupObj.GetSupervisor(_supno)

        If RsSh.Tables(0).Rows.Count > 0 Then

            RowSh = RsSh.Tables(0).Rows.Item(0)
            txtSupNo.Text = RowSh("SupNo")
            txtSupName.Text = RowSh("SupName")

        End If


    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim SupRow As Supervisor.SupervisorType
        Dim Result As Boolean
        Dim msg As String
        ' Input data
        If txtSupNo.Text = "" Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtSupNo.Focus()
            Exit Sub
        End If

        If txtSupName.Text = "" Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtSupName.Focus()
            Exit Sub
        End If

        Try
            ' Input data
            SupRow.SupNo = txtSupNo.Text
            SupRow.SupName = txtSupName.Text

            ' NewRow picks insert versus update, so it must be set before the form loads, because
            ' Load reads it too.
            If _newrow Then
                Result = SupObj.AddSupervisor(SupRow)
            Else
                Result = SupObj.EditSupervisor(SupRow)
            End If

            ' A False result without an exception shows no message here; it just leaves the form
            ' open with focus on the number box.
            If Result = True Then
                ' Keeps SupNo current after an add so the caller can read back the saved number.
                _supno = txtSupNo.Text
                gUpdateStatus = UpdateRecord.COMPLETE
                msg = "The data have been successfully saved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                IsModified = False
                DialogResult = System.Windows.Forms.DialogResult.OK
            Else
                txtSupNo.Focus()
            End If

        Catch ex As Exception
            MessageBox.Show("Could not save supervisor!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSupNo.Focus()
        End Try

    End Sub

    Private Sub frmEntrySupervisor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)
        ClearInput()
        ' Show data if edit
        If _newrow = False Then

            ' The number is locked when editing, so EditSupervisor receives the same SupNo that
            ' was loaded.
            txtSupNo.Enabled = False
            ShowData()

        End If
    End Sub

    Private Sub frmEntrySupervisor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Process F10 = Save
        If e.KeyCode = Keys.F10 Then
            ' Marking F10 handled stops the form from processing that key any further after the
            ' save runs.
            e.Handled = True
            btnSave_Click(Me, EventArgs.Empty)
            Exit Sub
        End If
    End Sub

End Class
