''' <summary>
''' Loads the employee list from EmployeeObj.Select_EmployeeLookupGMgr into a grid, with every row
''' ticked to start, and lets the user tick rows one by one or all at once through chkbAll. On
''' Select it builds Lp_GMCode as a comma-joined list of the ticked codes, each wrapped by CSQ, and
''' builds _GMCode as a display string. Clicking a row resets chkbAll from the grid, and clicking
''' chkbAll resets every row. DialogResult becomes OK only when at least one row is ticked.
''' </summary>
Public Class frmLookupGM_New
    Private dt As New DataTable()
    Public EmployeeObj As New Employee
    Private _EmpCode As String

    Private IsFlag As Boolean
    Private IsAll As Boolean

    Public Property EmployeeCode() As String
        Get
            Return _EmpCode
        End Get
        Set(ByVal value As String)
            _EmpCode = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces dt with a fresh query result and rebinds the grid, then ticks each row so the
    ''' lookup opens with everything selected.
    ''' </summary>
    Private Sub ShowEmpData()
        Dim iRow As Integer
        'Get Employee Information
        dt = EmployeeObj.Select_EmployeeLookupGMgr

        dgvLookUp.DataSource = dt

        For iRow = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(iRow).Cells("ColSeq").Value = True
        Next

    End Sub
    Private Sub frmLookupGM_New_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '//Call Language Setting
        Call LanguageRM.Set_Language(Me)
        ' KeyPreview makes the form's KeyPress see Enter and Esc before the focused control does,
        ' so those keys work from anywhere on the form.
        Me.KeyPreview = True

        Call ShowEmpData()

    End Sub

    Private Sub frmLookupGM_New_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The handlers are called directly with Me and EventArgs.Empty, and neither of them reads
        ' its arguments.
        If Asc(e.KeyChar) = 13 Then    'Enter Key
            btnSelect_Click(Me, EventArgs.Empty)    'Active Button OK
        ElseIf Asc(e.KeyChar) = 27 Then  'ESC Key
            btnCancel_Click(Me, EventArgs.Empty)    'Active Button Cancel
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '// Call Close Form
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim iRow As Integer
        Dim CountChkBox As Integer = 0
        ' Reset on each Select, so pressing Select again rebuilds the list from the current ticks.
        Lp_GMCode = ""

        For iRow = 0 To dgvLookUp.Rows.Count - 1
            Dim CheckedGMCode As String = ""
            Dim _Delimeter As String

            If CBool(dgvLookUp.Rows(iRow).Cells("ColSeq").Value) Then
                CountChkBox = CountChkBox + 1
                CheckedGMCode = dgvLookUp.Rows(iRow).Cells("ColGMCode").Value.ToString
                ' Every ticked code leaves a trailing comma, which is trimmed after the loop. For
                ' example, codes A and B give CSQ(A),CSQ(B), and then the last character is
                ' dropped.
                Lp_GMCode += CSQ(CheckedGMCode) & ","
            End If

            ' An unticked row pairs an empty delimiter with an empty CheckedGMCode, so it adds
            ' nothing to _GMCode.
            If Not CBool(dgvLookUp.Rows(iRow).Cells("ColSeq").Value) Then
                IsFlag = True
                _Delimeter = ""
            Else
                _Delimeter = ","
            End If

            ' Until a second row is ticked, CheckedGMCode is added with no leading comma.
            If CountChkBox = 1 Then
                _GMCode += CheckedGMCode
            Else
                _GMCode += _Delimeter + CheckedGMCode
            End If

        Next
        ' An empty list means no row was ticked, so the warning is shown and DialogResult is left
        ' unset, which keeps the dialog open.
        If Lp_GMCode <> "" Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
        Else
            Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one item must be selected."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        '//ActiveChk ALL
        If chkbAll.Checked Then
            If LANRERO.Use_Language = "TH" Then
                _GMCode = "ทั้งหมด"
            Else
                _GMCode = "ALL"
            End If
        End If

        '//Close Form
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub dgvLookUp_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
        Dim iRow As Integer
        If e.RowIndex = -1 Then  'Click On Header Column
            Exit Sub
        ElseIf e.RowIndex <> -1 Then
            Dim _Row As Integer
            _Row = e.RowIndex
            IsAll = False
            ' The current value is read from Cells(0) and its opposite is written to ColSeq.
            If dgvLookUp.Rows(e.RowIndex).Cells(0).Value = True Then
                dgvLookUp.Rows(_Row).Cells("ColSeq").Value = False
            Else
                dgvLookUp.Rows(_Row).Cells("ColSeq").Value = True
            End If
            ' IsAll ends up True if any row is not ticked.
            For iRow = 0 To dgvLookUp.Rows.Count - 1
                If dgvLookUp.Rows(iRow).Cells("ColSeq").Value <> True Then
                    IsAll = True
                End If
            Next
            If IsAll = True Then
                'Some row is unchecked, so Check Box All is False
                chkbAll.Checked = False
            Else
                chkbAll.Checked = True
            End If
        End If
    End Sub
    Private Sub dgvLookUp_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
    End Sub

    Private Sub chkbAll_Click(sender As Object, e As EventArgs) Handles chkbAll.Click
        '//Checked All Get Data
        Dim iRow As Integer
        ' By the time Click runs, Checked already holds its new state, which is then copied to
        ' every row. Setting Checked from code, as the row-click handler does, does not raise
        ' Click, so the rows are left as they are.
        If chkbAll.Checked = True Then
            '//Check All Column ChkBox as True
            For iRow = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(iRow).Cells("ColSeq").Value = True
            Next
        Else
            For iRow = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(iRow).Cells("ColSeq").Value = False
            Next
        End If
    End Sub
End Class
