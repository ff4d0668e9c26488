''' <summary>
''' Adds and edits a product category (Category) and the class it belongs to; CategoryBO.CategoryEntry
''' opens it.
''' </summary>
Public Class frmEntryCategory

#Region " Member "
    ''' <summary>
    ''' Reads, checks, adds and edits categories, and moves items when a category changes class.
    ''' </summary>
    Private CategoryObj As New Category
    ''' <summary>
    ''' Used only to fill the class drop-down on load.
    ''' </summary>
    Private ClassObj As New ProductClass
    Private _newrow As Boolean
    Private _categorycode As String
    ''' <summary>
    ''' Class code as loaded in edit mode. After an edit it is compared with the chosen class to
    ''' decide whether items must move; it stays empty for new rows.
    ''' </summary>
    Private _oldclasscode As String = ""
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

    Public Property CategoryCode() As String
        Get
            Return _categorycode
        End Get
        Set(ByVal Value As String)
            _categorycode = Value
        End Set
    End Property
#End Region

#Region " Private Method "
    Private Sub ShowData()
        ' When no data set or no row comes back, the fields stay as cleared by Load and
        ' _oldclasscode stays empty.
        Dim ds As DataSet = CategoryObj.GetCategory(_categorycode)
        If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
            With ds.Tables(0).Rows(0)
                txtCategoryCode.Text = CV.String(.Item("CategoryCode"))
                txtCategoryName.Text = CV.String(.Item("CategoryName"))
                _oldclasscode = CV.String(.Item("ClassCode"))
                ' Relies on Load having bound cboClass, with its ValueMember set, before calling
                ' ShowData; reversing that order leaves no list to select from.
                cboClass.SelectedValue = _oldclasscode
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

    Private Sub frmEntryCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F10 Then btnSave_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub frmEntryCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnClose.PerformClick()
        Else
            Me.IsModified = True
        End If
    End Sub

    Private Sub frmEntryCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearDataInForm(Me, "lb*") : Set_Language(Me)

        Dim dsClass As DataSet = ClassObj.GetClassAll()
        ' If GetClassAll returns Nothing the combo stays empty, so SelectedIndex stays below 0 and
        ' save stops at the class check.
        If dsClass IsNot Nothing Then
            cboClass.DataSource = dsClass.Tables("Class")
            cboClass.DisplayMember = "ClassName"
            cboClass.ValueMember = "ClassCode"
        End If

        If _newrow = False Then
            txtCategoryCode.Enabled = False
            ShowData()
        End If
        ' Reset after loading so values filled in by ShowData do not count as edits.
        Me.IsModified = False
    End Sub
#End Region

#Region " Button Command Event "
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim rCategory As Category.CategoryType, iResult As Short

        ' Checks run in the order code, name, class; the first failing one gets the warning and
        ' the focus.
        If txtCategoryCode.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCategoryCode.Focus()
            Exit Sub
        ElseIf txtCategoryName.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCategoryName.Focus()
            Exit Sub
        ElseIf cboClass.SelectedIndex < 0 Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            cboClass.Focus()
            Exit Sub
        End If

        ' Only new rows are checked, because in edit mode the code box is disabled and the key
        ' cannot change. IsExist is treated as a count, and any value above 0 means the code is
        ' taken.
        If _newrow AndAlso CategoryObj.IsExist(txtCategoryCode.Text.Trim) > 0 Then
            MessageAlert.Show_NoHeader(Get_Language("Duplicate record."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            txtCategoryCode.Focus()
            Exit Sub
        End If

        Try
            rCategory.CategoryCode = txtCategoryCode.Text.Trim
            rCategory.CategoryName = txtCategoryName.Text.Trim
            ' The ClassCode of the selected row, since ValueMember is ClassCode.
            rCategory.ClassCode = CV.String(cboClass.SelectedValue)

            If _newrow Then
                iResult = CategoryObj.AddCategory(rCategory)
            Else
                iResult = CategoryObj.EditCategory(rCategory)
                ' The items of the category follow it to its new class.
                If iResult > 0 AndAlso _oldclasscode <> rCategory.ClassCode Then
                    ' Called with the new class first, then the old class and the category code.
                    ' It runs only after EditCategory returned more than 0 and the class differs,
                    ' for example old A and new B.
                    CategoryObj.ChangeClass_In_Item(rCategory.ClassCode, _oldclasscode, rCategory.CategoryCode)
                End If
            End If

            ' AddCategory and EditCategory return a Short. Only a value above 0 counts as saved; 0
            ' or less keeps the form open with the focus on the code.
            If iResult > 0 Then
                _categorycode = rCategory.CategoryCode
                ' Set to COMPLETE here and to FAIL in the catch; the validation exits above leave
                ' gUpdateStatus untouched.
                gUpdateStatus = UpdateRecord.COMPLETE
                MessageAlert.Show_NoHeader(Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.IsModified = False
                ' Returning OK closes the dialog; IsModified was cleared just before.
                Me.DialogResult = DialogResult.OK
            Else
                txtCategoryCode.Focus()
            End If
        Catch ex As Exception
            gUpdateStatus = UpdateRecord.FAIL
            MessageAlert.Show_Error("Could not save category!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
#End Region

End Class
