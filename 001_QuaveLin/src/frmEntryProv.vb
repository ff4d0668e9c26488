''' <summary>
''' A dialog form that creates or edits one province record (code, description, area code) through
''' the Province object, and shows the matching area description through the Area object. The caller
''' sets NewRow and ProvCode before showing it. On load, a new row gets cleared fields; otherwise
''' the record for ProvCode is read and displayed. Saving validates the fields, checks for
''' duplicates on new rows, then adds or edits, sets the global update status and closes with OK.
''' Key presses mark the form modified, and closing with unsaved changes asks whether to save first.
''' </summary>
Public Class frmEntryProv

    Private ProvObj As New Province
    Private AreaObj As New Area
    Private rProvince As Province.ProvinceType
    ''' <summary>
    ''' Set to true by any form key press other than Enter or Escape and by an accepted area lookup;
    ''' cleared only after a successful save.
    ''' </summary>
    Private IsModified As Boolean

    ''' <summary>
    ''' Must be set before the form loads. It decides whether Load clears the fields and whether
    ''' saving adds with a duplicate check or edits.
    ''' </summary>
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property
    Private _newrow As Boolean

    ''' <summary>
    ''' Key of the record to show when NewRow is false; after a successful save it holds the code
    ''' typed in txtCode.
    ''' </summary>
    Public Property ProvCode() As String
        Get
            Return _provcode
        End Get
        Set(ByVal Value As String)
            _provcode = Value
        End Set
    End Property
    Private _provcode As String

    ''' <summary>
    ''' Only the first row of the first table is used; with no rows the text boxes keep their
    ''' current values.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As New DataSet
        ds = ProvObj.GetProvince(_provcode)
        If ds.Tables(0).Rows.Count > 0 Then
            With ds.Tables(0).Rows(0)
                txtCode.Text = .Item("ProvCode")
                txtDesc.Text = .Item("ProvDesc")
            End With
        End If
    End Sub

    Private Sub Show_Province()
        Try
            rProvince = ProvObj.Get_Province(_provcode)
            With rProvince
                If rProvince.IsRecord Then
                    Me.txtCode.Text = .ProvCode
                    Me.txtDesc.Text = .ProvDesc
                    Me.txtAreaCode.Text = .AreaCode
                Else
                    Me.txtCode.Text = .ProvCode
                    Me.txtDesc.Text = .ProvDesc
                    Me.txtAreaCode.Text = .AreaCode
                End If
                ' The area description is looked up whether or not a record was found.
                Call Show_Area(.AreaCode)
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Province", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub Show_Area(ByVal iAreaCode As String)
        Try
            lblAreaDesc.Text = AreaObj.GetAreaDesc(iAreaCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Area", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmEntryProv_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when the global Use_Exit_Message_Approved flag and IsModified
        ' are both true. Answering No lets the close go ahead without saving.
        If Use_Exit_Message_Approved And IsModified Then
            Dim DialogResult As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If DialogResult <> Windows.Forms.DialogResult.Cancel Then
                If DialogResult = Windows.Forms.DialogResult.Yes Then
                    Me.btnSave.PerformClick()
                    ' Answering Yes runs the save. If IsModified is still true afterwards, because
                    ' validation or the save failed, the close is cancelled so the user can
                    ' correct the input.
                    If IsModified Then e.Cancel = True : Exit Sub
                End If
            Else
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

    Private Sub frmEntryProv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LanguageRM.Set_Language(Me)
        Try
            If _newrow Then
                Me.txtCode.Enabled = True
                Me.txtCode.Text = ""
                Me.txtDesc.Text = ""
                Me.txtAreaCode.Text = ""
                Me.lblAreaDesc.Text = ""
            Else
                Show_Province()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim iProvince As New Province.ProvinceType
        Dim result As Boolean

        ' Checks run in order: empty code, then empty description, each refocusing the offending
        ' box. A blank area code is accepted.
        If Me.txtCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtCode.Focus()
            Exit Sub
        End If
        If Me.txtDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtDesc.Focus()
            Exit Sub
        End If

        If _newrow Then
            ' Only new rows are checked. Any IsExist result greater than zero blocks the save.
            If ProvObj.IsExist(txtCode.Text) > 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Duplicate record."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        Try
            iProvince.ProvCode = Me.txtCode.Text
            iProvince.ProvDesc = Me.txtDesc.Text
            iProvince.AreaCode = Me.txtAreaCode.Text
            If _newrow Then
                ' A return of 0 or less counts as failure, which leaves the form open with focus on
                ' the code.
                result = (ProvObj.AddProvince(iProvince) > 0)
            Else
                result = (ProvObj.EditProvince(iProvince) > 0)
            End If
            If result Then
                ' Setting DialogResult to OK below closes a modally shown form, which raises
                ' FormClosing. IsModified is already false by then, so no save prompt appears.
                _provcode = Me.txtCode.Text
                gUpdateStatus = UpdateRecord.COMPLETE
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                IsModified = False
                Me.DialogResult = DialogResult.OK
            Else
                txtCode.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCode.Focus()
        End Try
    End Sub

    Private Sub frmEntryProv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F10 anywhere on the form saves directly, without going through the button.
        If e.KeyCode = Keys.F10 Then
            Call btnSave_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub frmEntryProv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter (13) moves to the next control by sending Tab, and Escape (27) acts as Close.
        ' Every other character, in any box, marks the form modified.
        If Asc(e.KeyChar) = Keys.Enter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            Call btnClose_Click(Me, EventArgs.Empty)
        Else
            IsModified = True
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Cancel closes a modal form and raises FormClosing, where pending changes still trigger
        ' the save prompt.
        gUpdateStatus = UpdateRecord.CANCEL
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Private Sub btnAreaLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAreaLookup.Click
        ' The lookup form receives "Area" in its Tag and the current area code as its starting
        ' value. Only an OK result copies the selection back.
        Dim frm As New frmLookup
        frm.Tag = "Area"
        frm.LookupFor = txtAreaCode.Text
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtAreaCode.Text = frm.LookupSelected
            ' An empty selection clears both the code and the description label.
            If txtAreaCode.TextLength > 0 Then
                lblAreaDesc.Text = AreaObj.GetAreaDesc(txtAreaCode.Text)
            Else
                lblAreaDesc.Text = ""
            End If
            IsModified = True
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
        frm.Dispose() : frm.Close()
    End Sub
    Private Sub txtAreaCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAreaCode.KeyDown
        ' F2 in the area box opens the same lookup as the button, and Handled stops the key from
        ' being processed further.
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            btnAreaLookup.PerformClick()
        End If
    End Sub
    Private Sub txtAreaCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAreaCode.KeyPress
        ' Enter in the area box refreshes the description from the typed code instead of moving
        ' focus.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            lblAreaDesc.Text = AreaObj.GetAreaDesc(txtAreaCode.Text)
        End If
    End Sub
    Private Sub txtAreaCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAreaCode.TextChanged
    End Sub
End Class
