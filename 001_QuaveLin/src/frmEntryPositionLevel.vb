''' <summary>
''' Adds and edits a salesman position (Position) with its level; PositionBO.PositionEntry opens it.
''' </summary>
Public Class frmEntryPositionLevel

#Region " Member "
    ''' <summary>
    ''' PositionObj loads a position for display, checks for duplicates, and writes adds and edits.
    ''' </summary>
    Private PositionObj As New Position
    Private _newrow As Boolean
    ''' <summary>
    ''' In edit mode this is the code to load. After a successful save it holds the saved code, so
    ''' the caller can read it back.
    ''' </summary>
    Private _positioncode As String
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

    Public Property PositionCode() As String
        Get
            Return _positioncode
        End Get
        Set(ByVal Value As String)
            _positioncode = Value
        End Set
    End Property
#End Region

#Region " Private Method "
    ''' <summary>
    ''' When no record is found, the fields stay as Load cleared them.
    ''' </summary>
    Private Sub ShowData()
        Dim rPosition As Position.PositionType = PositionObj.Get_Position(_positioncode)
        If rPosition.IsRecord Then
            txtPositionCode.Text = rPosition.PositionCode
            txtPositionName.Text = rPosition.PositionName
            txtPositionLevel.Text = rPosition.PositionLevel.ToString
        End If
    End Sub
#End Region

#Region " Form Event "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmEntryPositionLevel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F10 saves by calling the Save handler directly.
        If e.KeyCode = Keys.F10 Then btnSave_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub frmEntryPositionLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter (13) is swallowed and turned into a Tab to move to the next field. Escape (27)
        ' closes the form. Any other character marks the form modified.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnClose.PerformClick()
        Else
            Me.IsModified = True
        End If
    End Sub

    Private Sub frmEntryPositionLevel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearDataInForm(Me, "lb*") : Set_Language(Me)

        ' The position code is locked in edit mode, so an edit always writes back to the code that
        ' was loaded.
        If _newrow = False Then
            txtPositionCode.Enabled = False
            ShowData()
        End If
        ' Filling the fields in ShowData should not count as a user change.
        Me.IsModified = False
    End Sub

    Private Sub txtPositionLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPositionLevel.KeyPress
        mFunction.FilterNumeric(txtPositionLevel, e, False)
    End Sub
#End Region

#Region " Button Command Event "
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim rPosition As New Position.PositionType, bStatus As Boolean

        ' The checks run in field order: code, name, then level. The first failing field gets the
        ' focus.
        If txtPositionCode.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtPositionCode.Focus()
            Exit Sub
        ElseIf txtPositionName.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtPositionName.Focus()
            Exit Sub
        ElseIf Not IsNumeric(txtPositionLevel.Text) Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtPositionLevel.Focus()
            Exit Sub
        End If

        ' Duplicates are checked only for new rows, because in edit mode the code cannot be
        ' changed.
        If _newrow AndAlso PositionObj.Get_Position(txtPositionCode.Text.Trim).IsRecord Then
            MessageAlert.Show_NoHeader(Get_Language("Duplicate record."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            txtPositionCode.Focus()
            Exit Sub
        End If

        Try
            rPosition.PositionCode = txtPositionCode.Text.Trim
            rPosition.PositionName = txtPositionName.Text.Trim
            ' A level outside the Short range makes CShort throw. The Catch below reports that as
            ' a failed save.
            rPosition.PositionLevel = CShort(CV.Integer(txtPositionLevel.Text))

            If _newrow Then
                bStatus = PositionObj.Add_Position(rPosition)
            Else
                bStatus = PositionObj.Edit_Position(rPosition)
            End If

            ' On success the status becomes COMPLETE and DialogResult OK closes the dialog. On
            ' failure only the code field regains focus, with no message.
            If bStatus Then
                _positioncode = rPosition.PositionCode
                gUpdateStatus = UpdateRecord.COMPLETE
                MessageAlert.Show_NoHeader(Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.IsModified = False
                Me.DialogResult = DialogResult.OK
            Else
                txtPositionCode.Focus()
            End If
        Catch ex As Exception
            ' FAIL tells the caller that the save threw an exception.
            gUpdateStatus = UpdateRecord.FAIL
            MessageAlert.Show_Error("Could not save position!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
#End Region

End Class
