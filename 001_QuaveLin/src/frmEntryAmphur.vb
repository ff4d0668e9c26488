' Edits one amphur record in a dialog. On load it fills the province combo and, when NewRow is
' False, locks the code box and loads the record named by AmphurCode and ProvinceCode, so the
' caller must set these before showing the form. Save checks the three inputs, checks for a
' duplicate code only when adding, then calls AddAmphur or EditAmphur. On success it stores the
' saved keys, sets gUpdateStatus to COMPLETE and closes with OK. Key presses and combo changes set
' IsModified, which FormClosing uses to decide whether to offer a save prompt.
Partial Public Class frmEntryAmphur
#Region "Field"
    Private ProvObj As New Province
    Private AmphurObj As New Amphur
    Dim _newrow As Boolean
    Dim _amphurcode As String
    Dim _ProvinceCode As String
    Dim dsProv As New DataSet
    Dim dsAmphur As New DataSet
#End Region

#Region "Property"
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property

    Public Property AmphurCode() As String
        Get
            Return _amphurcode
        End Get
        Set(ByVal Value As String)
            _amphurcode = Value
        End Set
    End Property

    Public Property ProvinceCode() As String
        Get
            Return _ProvinceCode
        End Get
        Set(ByVal Value As String)
            _ProvinceCode = Value
        End Set
    End Property
#End Region

#Region "Method"

    Private Sub ShowData()

        Dim ds As New DataSet
        ' Both keys are passed to GetAmphur. Only the first returned row is shown; if no rows come
        ' back, the fields stay as Load left them.
        ds = AmphurObj.GetAmphur(_amphurcode, _ProvinceCode)

        With ds
            If .Tables(0).Rows.Count > 0 Then
                With .Tables(0).Rows(0)
                    txtCode.Text = CType(.Item("AmphurCode"), String)
                    txtDesc.Text = CType(.Item("AmphurDesc"), String)
                    ' This matches against the ValueMember "ProvCode" set in Load, so the combo
                    ' must be bound before ShowData runs.
                    cmbProv.SelectedValue = .Item("ProvCode")
                End With
            End If
        End With

    End Sub
#End Region

#Region " Windows Form Designer generated code "
    Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub
#End Region

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Cancel is recorded in the shared gUpdateStatus so the caller can tell nothing was saved.
        ' Setting DialogResult closes the modal form.
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmEntryAmphur_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when the global setting allows it and a key press or combo
        ' change has set IsModified.
        If Use_Exit_Message_Approved = True And IsModified Then
            Dim ans As DialogResult
            Dim strMsg As String = "Do you want to save the changes?"
            ans = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If ans = DialogResult.Cancel Then
                e.Cancel = True
            ElseIf ans = DialogResult.Yes Then
                ' PerformClick runs the save handler before returning. If a validation check exits
                ' early, IsModified stays True and the close is cancelled. If Add or Edit runs,
                ' even when it returns False, the flag is cleared and the close goes ahead.
                btnSave.PerformClick()
                If IsModified Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub frmEntryAmphur_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)
        Try
            dsProv = ProvObj.GetProvinceAll
            cmbProv.DataSource = dsProv.Tables("Province")
            cmbProv.DisplayMember = "ProvDesc"
            cmbProv.ValueMember = "ProvCode"
            ' An index of -1 leaves no province chosen for a new row; in edit mode ShowData
            ' selects the record's province afterwards.
            cmbProv.SelectedIndex = -1

            ClearDataInForm(Me, "lb*")
            If _newrow = False Then
                ' The code is the record key, so it cannot be changed when editing.
                txtCode.Enabled = False
                ShowData()
            End If
        Catch ex As Exception
            MessageAlert.Show_Error(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim objRow As New Amphur.AmphurType
        Dim bResult As Boolean
        Dim strMsg As String
        ' The checks run in order: code, description, province. The first empty one shows a
        ' message, focuses its control and stops the save.
        If txtCode.Text = "" Then
            strMsg = "Invalid data."
            MessageAlert.Show_Error(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCode.Focus()
            Exit Sub
        End If
        If txtDesc.Text = "" Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtDesc.Focus()
            Exit Sub
        End If
        If cmbProv.Text = "" Then
            strMsg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Province", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            cmbProv.Focus()
            Exit Sub
        End If
        ' For new rows, any IsExist result above zero counts as a duplicate. Only the code is
        ' checked, not the province.
        If _newrow = True AndAlso AmphurObj.IsExist(txtCode.Text) > 0 Then
            strMsg = "Duplicate record."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(strMsg), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            objRow.AmphurCode = txtCode.Text
            objRow.AmphurDesc = txtDesc.Text
            ' If the typed text matches no list item, SelectedValue is Nothing and this line
            ' throws; the Catch below reports it.
            objRow.ProvCode = cmbProv.SelectedValue.ToString

            If _newrow = True Then 'add new record
                bResult = AmphurObj.AddAmphur(objRow)
            Else
                bResult = AmphurObj.EditAmphur(objRow)
            End If

            ' The flag is cleared whether or not the Add or Edit call succeeded.
            IsModified = False
            If bResult = True Then
                ' The properties are updated so that the caller can read back the keys that were
                ' actually saved.
                _amphurcode = txtCode.Text
                _ProvinceCode = CType(cmbProv.SelectedValue, String)
                gUpdateStatus = UpdateRecord.COMPLETE
                strMsg = "The data have been successfully saved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMsg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.DialogResult = DialogResult.OK
            Else
                txtCode.Focus()
            End If
        Catch ex As Exception
            MessageAlert.Show_Error(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            txtCode.Focus()
        End Try
    End Sub

    Private Sub frmEntryAmphur_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F10 runs the same save path as the Save button.
        If e.KeyCode = Keys.F10 Then btnSave_Click(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Set by key presses and combo changes, cleared by save, and read by FormClosing.
    ''' </summary>
    Dim IsModified As Boolean
    Private Sub frmEntryAmphur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter (character 13) moves focus as Tab would, and Esc (27) cancels the dialog. Any
        ' other character marks the form as modified.
        If Asc(e.KeyChar) = 13 Then
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = 27 Then
            btnClose_Click(Me, EventArgs.Empty)
        Else
            IsModified = True
        End If
    End Sub

    Private Sub cmbProv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProv.SelectedIndexChanged
        ' Every selection change sets the flag, including the one ShowData makes when it loads a
        ' record.
        IsModified = True
    End Sub
End Class
