''' <summary>
''' Adds and edits a product class (Class) for the Class list; ProductClassBO.ClassEntry opens it.
''' </summary>
Public Class frmEntryClass

#Region " Member "
    ''' <summary>
    ''' Loads, checks, adds and edits classes for this form.
    ''' </summary>
    Private ClassObj As New ProductClass
    Private _newrow As Boolean
    ''' <summary>
    ''' Key of the class to edit. It is set by the caller and replaced by the saved code after a
    ''' successful save.
    ''' </summary>
    Private _classcode As String
#End Region

#Region " Property "
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property

    Public Property ClassCode() As String
        Get
            Return _classcode
        End Get
        Set(ByVal Value As String)
            _classcode = Value
        End Set
    End Property
#End Region

#Region " Private Method "
    Private Sub ShowData()
        Dim ds As DataSet = ClassObj.GetClass(_classcode)
        ' A missing data set or an empty table leaves the boxes as cleared by Load.
        If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
            With ds.Tables(0).Rows(0)
                txtClassCode.Text = CV.String(.Item("ClassCode"))
                txtClassName.Text = CV.String(.Item("ClassName"))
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

    Private Sub frmEntryClass_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F10 runs the save handler directly, with the same checks as the button.
        If e.KeyCode = Keys.F10 Then btnSave_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub frmEntryClass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter becomes Tab to move to the next field, Escape clicks Close, and any other key
        ' marks the form modified.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnClose.PerformClick()
        Else
            Me.IsModified = True
        End If
    End Sub

    Private Sub frmEntryClass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearDataInForm(Me, "lb*") : Set_Language(Me)

        If _newrow = False Then
            ' Editing keeps the code fixed, which is why only new rows are checked for duplicates
            ' on save.
            txtClassCode.Enabled = False
            ShowData()
        End If
        ' Reset after ShowData so loaded values do not count as edits.
        Me.IsModified = False
    End Sub
#End Region

#Region " Button Command Event "
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim rClass As ProductClass.ClassType, iResult As Short

        ' Code first, then name: the first empty field gets the warning and the focus.
        If txtClassCode.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtClassCode.Focus()
            Exit Sub
        ElseIf txtClassName.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtClassName.Focus()
            Exit Sub
        End If

        ' IsExist is read as a count; any value above 0 means the code is taken.
        If _newrow AndAlso ClassObj.IsExist(txtClassCode.Text.Trim) > 0 Then
            MessageAlert.Show_NoHeader(Get_Language("Duplicate record."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            txtClassCode.Focus()
            Exit Sub
        End If

        Try
            rClass.ClassCode = txtClassCode.Text.Trim
            rClass.ClassName = txtClassName.Text.Trim

            If _newrow Then
                iResult = ClassObj.AddClass(rClass)
            Else
                iResult = ClassObj.EditClass(rClass)
            End If

            ' Only a positive result from AddClass or EditClass counts as saved. Otherwise no
            ' message is shown and the form stays open on the code.
            If iResult > 0 Then
                _classcode = rClass.ClassCode
                gUpdateStatus = UpdateRecord.COMPLETE
                MessageAlert.Show_NoHeader(Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.IsModified = False
                Me.DialogResult = DialogResult.OK
            Else
                txtClassCode.Focus()
            End If
        Catch ex As Exception
            ' An exception marks the global status FAIL, shows the message and keeps the form
            ' open.
            gUpdateStatus = UpdateRecord.FAIL
            MessageAlert.Show_Error("Could not save class!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
#End Region

End Class
