''' <summary>
''' Lets the user tick one or more supervisors in a grid and passes the choice back through fields
''' of mDeclaration, not a return value. On load the supervisor table is bound and every row starts
''' ticked. Clicking a row toggles one tick and the all box sets or clears every tick, and each
''' keeps the other in step. Select turns the ticked codes into two comma-joined lists and closes
''' with OK.
''' </summary>
Public Class frmLookupSup_New

    Private dt As New DataTable
    Public EmployeeObj As New Employee
    Private _EmpCode As String
    Public Property EmployeeCode() As String
        Get
            EmployeeCode = _EmpCode
        End Get
        Set(ByVal Value As String)
            _EmpCode = Value
        End Set
    End Property
    Private IsFlag As Boolean
    Private IsAll As Boolean
    ''' <summary>
    ''' Binds a fresh table, then ticks ColSeq in every row, so the dialog opens with all
    ''' supervisors selected.
    ''' </summary>
    Private Sub ShowEmpData()

        dt = EmployeeObj.Select_EmployeeLookupSupervisor
        dgvLookUp.DataSource = dt

        For mRow As Integer = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(mRow).Cells("ColSeq").Value = True
        Next

    End Sub

    Private Sub frmLookupSup_New_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form see Enter and Escape before the focused control does, so those
        ' keys act as Select and Cancel.
        Me.KeyPreview = True
        Call LanguageRM.Set_Language(Me)
        Call ShowEmpData()

    End Sub

    Private Sub frmLookupSup_New_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = Keys.Enter = True Then
            Call btnSelect_Click(Me, System.EventArgs.Empty)
            Exit Sub
        End If

        If Asc(e.KeyChar) = Keys.Escape = True Then
            Call btnCancel_Click(Me, System.EventArgs.Empty)
            Exit Sub
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim mRow As Integer
        Dim Count As Integer = 0
        Dim mSupCode As String
        mDeclaration.Lp_SupCode = ""
        For mRow = 0 To dgvLookUp.Rows.Count - 1
            mSupCode = ""
            If CBool(dgvLookUp.Rows(mRow).Cells("ColSeq").Value) Then
                Count = Count + 1
                mSupCode = dgvLookUp.Rows(mRow).Cells("ColSupCode").Value.ToString
                ' Each ticked code is wrapped by CSQ and followed by a comma, and the comma after
                ' the last code is cut off after the loop.
                mDeclaration.Lp_SupCode = mDeclaration.Lp_SupCode + CSQ(mSupCode) + ","
            End If
            Dim sString As String
            If Not CBool(dgvLookUp.Rows(mRow).Cells("ColSeq").Value) Then
                IsFlag = True
                sString = ""
            Else
                sString = ","
            End If
            ' An unticked row adds nothing because sString and mSupCode are both empty. The first
            ' ticked row (Count 1) adds its code bare, and later ticked rows add a comma first.
            ' For example, with A ticked, B unticked and C ticked, the loop appends A, then
            ' nothing, then ,C, giving A,C.
            If Count = 1 Then
                mDeclaration._SupCode = mDeclaration._SupCode & mSupCode
            Else
                mDeclaration._SupCode = mDeclaration._SupCode & sString & mSupCode
            End If
        Next

        ' An empty Lp_SupCode means no row was ticked, so the user is warned and DialogResult
        ' stays unset, which keeps the dialog open.
        If mDeclaration.Lp_SupCode <> "" Then
            mDeclaration.Lp_SupCode = mDeclaration.Lp_SupCode.Substring(0, mDeclaration.Lp_SupCode.Length - 1)
        Else
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one item must be selected."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' With the all box ticked, _SupCode is replaced by a label in the current language, while
        ' Lp_SupCode still lists every code.
        If chkbAll.Checked = True Then
            If LANRERO.Use_Language = "TH" Then
                mDeclaration._SupCode = "ทั้งหมด"
            Else
                mDeclaration._SupCode = "ALL"
            End If
        End If
        Me.DialogResult = DialogResult.OK
    End Sub
   
    Private Sub dgvLookUp_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
        Dim mRow As Integer
        ' Row index -1 is the column header, so clicks there are ignored.
        If e.RowIndex <> -1 = True Then
            mRow = e.RowIndex
            IsAll = False
            ' The first cell is read to decide the toggle, and ColSeq is the cell written.
            If dgvLookUp.Rows(e.RowIndex).Cells(0).Value = True Then
                dgvLookUp.Rows(mRow).Cells("ColSeq").Value = False
            Else
                dgvLookUp.Rows(mRow).Cells("ColSeq").Value = True
            End If
            ' IsAll ends True when any row is unticked, which clears the all box. The box is
            ' ticked only when every row is ticked.
            For i As Integer = 0 To dgvLookUp.Rows.Count - 1
                If Not dgvLookUp.Rows(i).Cells("ColSeq").Value = True Then
                    IsAll = True
                End If
            Next
            If IsAll = True Then
                chkbAll.Checked = False
            Else
                chkbAll.Checked = True
            End If
        End If
    End Sub

    Private Sub dgvLookUp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub chkbAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbAll.Click
        Dim mRow As Integer
        ' The box has already changed state when Click fires, so its new Checked value is copied
        ' to every row.
        If chkbAll.Checked = True Then
            For mRow = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(mRow).Cells("ColSeq").Value = True
            Next
        Else
            For mRow = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(mRow).Cells("ColSeq").Value = False
            Next
        End If
    End Sub

End Class
