''' <summary>
''' Adds and edits an issue type (IssueType) that issue codes and customer issues are filed under;
''' IssueBO.IssueType_Entry opens it.
''' </summary>
Public Class frmIssueTypeEntry

#Region " Member "
    ''' <summary>
    ''' Shared by ShowData and btnSave_Click to read the record, check for a duplicate and save.
    ''' </summary>
    Private IssueObj As New Issue
    Private _newrow As Boolean
    Private _issuetype As String
#End Region

#Region " Property "
    ''' <summary>
    ''' Set this before the form loads. False puts the form in edit mode, and True makes the save a
    ''' new row that is checked for duplicates.
    ''' </summary>
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property

    ''' <summary>
    ''' In edit mode this is the code that ShowData reads. After a successful save it holds the
    ''' trimmed code that was saved, so the caller can read it back.
    ''' </summary>
    Public Property IssueType() As String
        Get
            Return _issuetype
        End Get
        Set(ByVal Value As String)
            _issuetype = Value
        End Set
    End Property
#End Region

#Region " Private Method "
    Private Sub ShowData()
        Dim ds As New DataSet
        IssueObj.Select_IssueType_ListView(ds, _issuetype)
        ' If no IssueType row comes back, both text boxes stay as ClearDataInForm left them.
        If ds.Tables.Contains("IssueType") AndAlso ds.Tables("IssueType").Rows.Count > 0 Then
            With ds.Tables("IssueType").Rows(0)
                txtIssueType.Text = CV.String(.Item("TypeCode"))
                txtIssueTypeDesc.Text = CV.String(.Item("TypeDesc"))
            End With
        End If
    End Sub
#End Region

#Region " Form Event "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmIssueTypeEntry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F10 goes through the same validation as the Save button.
        If e.KeyCode = Keys.F10 Then btnSave_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub frmIssueTypeEntry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter is swallowed and moves focus on as a Tab would, and Escape clicks Close. Any other
        ' key marks the form as changed.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnClose.PerformClick()
        Else
            Me.IsModified = True
        End If
    End Sub

    Private Sub frmIssueTypeEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearDataInForm(Me, "lb*") : Set_Language(Me)

        ' When editing, the code box is locked, so only the description can change.
        If _newrow = False Then
            txtIssueType.Enabled = False
            ShowData()
        End If
        ' Cleared after ShowData so that the loaded values do not count as user changes.
        Me.IsModified = False
    End Sub
#End Region

#Region " Button Command Event "
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim bStatus As Boolean

        ' Both fields are required. Text made only of spaces trims to empty and is rejected.
        If txtIssueType.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtIssueType.Focus()
            Exit Sub
        ElseIf txtIssueTypeDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtIssueTypeDesc.Focus()
            Exit Sub
        End If

        ' The duplicate check runs only for new rows, since an edit keeps its existing code.
        If _newrow AndAlso IssueObj.Exist_IssueType(txtIssueType.Text.Trim) Then
            MessageAlert.Show_NoHeader(Get_Language("Duplicate record."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            txtIssueType.Focus()
            Exit Sub
        End If

        Try
            ' _newrow is passed along so the save knows whether the row is new.
            bStatus = IssueObj.Save_IssueType(txtIssueType.Text.Trim, txtIssueTypeDesc.Text.Trim, _newrow)

            If bStatus Then
                _issuetype = txtIssueType.Text.Trim
                gUpdateStatus = UpdateRecord.COMPLETE
                MessageAlert.Show_NoHeader(Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.IsModified = False
                Me.DialogResult = DialogResult.OK
            Else
                ' A False result shows no message and only moves focus back to the code.
                txtIssueType.Focus()
            End If
        Catch ex As Exception
            ' On an exception the form stays open and the user's input is kept.
            gUpdateStatus = UpdateRecord.FAIL
            MessageAlert.Show_Error("Could not save issue type!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
#End Region

End Class
