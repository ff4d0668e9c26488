''' <summary>
''' Adds or edits one issue master record, keyed by issue type and issue code. The caller sets
''' IssueType and IssueCode before showing the dialog. On load the type combo is filled from the
''' Issue object's lookup, and then the record is fetched with those keys. A found record has its
''' key fields locked, so only the description can change; otherwise the form starts blank. Save
''' writes the shared rIssueMaster through the same Issue object, then sets gUpdateStatus and the
''' DialogResult, as Close does for a cancel.
''' </summary>
Public Class frmIssueMasterEntry

    Private _newrow As Boolean
    Private _issuetype, _issuecode As String
    Dim dsIssueType As DataSet
    Dim IssueObj As New Issue
    Dim rIssueMaster As New Issue.IssueMaster

    Friend WriteOnly Property NewRow() As Boolean
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    Friend Property IssueType() As String
        Get
            Return _issuetype
        End Get
        Set(ByVal value As String)
            _issuetype = value
        End Set
    End Property

    Friend Property IssueCode() As String
        Get
            Return _issuecode
        End Get
        Set(ByVal value As String)
            _issuecode = value
        End Set
    End Property

    ''' <summary>
    ''' The combo must be bound before Show_IssueMaster runs, because that routine sets
    ''' SelectedValue or SelectedIndex on it.
    ''' </summary>
    Private Sub frmIssueEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call LanguageRM.Set_Language(Me)
        Call Show_IssueType()
        Call Show_IssueMaster()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_IssueType()
        Try
            dsIssueType = New DataSet
            Call IssueObj.Select_IssueType_Combo_Select(dsIssueType)

            ' The save check treats index 0 as no selection, so a table with one row or none
            ' leaves no usable type and triggers this warning.
            If dsIssueType.Tables("IssueType").Rows.Count <= 1 Then
                MessageBox.Show("Please contact with LANRERO Support team for maintain the issue type(IssueType).", _
                                "Issue Type", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If

            With cboIssueType
                .DisplayMember = "IssueTypeDesc"
                .ValueMember = "IssueType"
                ' DisplayMember and ValueMember are set first, so the binding shows IssueTypeDesc
                ' and yields IssueType as each item's value.
                .DataSource = dsIssueType.Tables("IssueType").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_IssueType", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub Show_IssueMaster()
        Try
            rIssueMaster = Nothing
            Call IssueObj.Get_IssueMaster(rIssueMaster, _issuetype, _issuecode)

            With rIssueMaster
                ' IsRecord reports whether the lookup with _issuetype and _issuecode matched a
                ' stored record.
                If .IsRecord = True Then
                    cboIssueType.SelectedValue = .IssueType
                    txtIssueCode.Text = .IssueCode
                    txtIssueDesc.Text = .IssueDesc
                    ' The key fields are disabled for an existing record, so saving keeps the same
                    ' type and code and updates only the description.
                    cboIssueType.Enabled = False
                    txtIssueCode.Enabled = False
                    txtIssueDesc.Focus()
                Else
                    cboIssueType.SelectedIndex = 0
                    txtIssueCode.Text = ""
                    txtIssueDesc.Text = ""
                    txtIssueCode.Focus()
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_IssueMaster", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Index 0 counts as no choice, and blank trimmed text is also rejected. Each failed check
        ' shows its own caption and exits before anything is written.
        If cboIssueType.SelectedIndex = 0 OrElse cboIssueType.Text.Trim = "" Then
            Dim msg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Issue Type", _
                                       MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            Exit Sub
        End If

        If txtIssueCode.Text.Trim = "" Then
            Dim msg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Issue Code", _
                                       MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            Exit Sub
        End If

        If txtIssueDesc.Text.Trim = "" Then
            Dim msg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Issue Description", _
                                       MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            Exit Sub
        End If

        Try
            With rIssueMaster
                ' SelectedValue holds the IssueType column value because of the ValueMember set in
                ' Show_IssueType.
                .IssueType = cboIssueType.SelectedValue.ToString
                .IssueCode = txtIssueCode.Text.Trim
                .IssueDesc = txtIssueDesc.Text.Trim

                ' When the save returns false, the dialog stays open and focus goes back to the
                ' code field for correction.
                If IssueObj.Save_IssueMaster(rIssueMaster) = True Then
                    ' This keeps the trimmed saved code, so a caller reading IssueCode after OK
                    ' gets the value actually stored.
                    _issuecode = txtIssueCode.Text.Trim
                    gUpdateStatus = UpdateRecord.COMPLETE

                    Dim strMessage As String = "The data have been successfully saved."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage), "Information", _
                                               MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                    ' Setting DialogResult closes a modally shown form and returns OK to the
                    ' caller.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    txtIssueCode.Focus()
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Could not save issue master.!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtIssueCode.Focus()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The status is marked as cancelled before returning Cancel, so callers checking
        ' gUpdateStatus can tell a save from an abort.
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
