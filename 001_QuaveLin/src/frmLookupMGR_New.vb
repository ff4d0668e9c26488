''' <summary>
''' A manager lookup dialog that fills dgvLookUp from EmployeeObj.Select_EmployeeLookup with every
''' row's ColSeq check cell set. The user can toggle rows by clicking them or set all rows at once
''' with chkbAll, and each row click updates chkbAll to match the grid. On select, the ColMGRCode
''' values of checked rows are joined into Lp_MGRCode, each passed through CSQ, and appended plainly
''' to _MGRCode, which becomes ALL when chkbAll is checked. DialogResult is set to OK only when at
''' least one row is checked.
''' </summary>
Public Class frmLookupMGR_New
#Region "Variable"
    Dim dt As New DataTable
    Public EmployeeObj As New Employee
#End Region
#Region "Property"
    Dim _EmpCode As String
    Public Property EmployeeCode() As String
        Get
            Return _EmpCode
        End Get
        Set(ByVal value As String)
            _EmpCode = value
        End Set
    End Property
    Dim IsFlag As Boolean
#End Region
#Region "Sub ShowEmpData()"
    Private Sub ShowEmpData()
        dt = EmployeeObj.Select_EmployeeLookup
        dgvLookUp.DataSource = dt
        ' Every row starts checked, so an untouched dialog selects all managers.
        For i As Integer = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(i).Cells("ColSeq").Value = True
        Next
    End Sub
#End Region
#Region "Event Handing"
    Private Sub frmLookupMGR_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' With KeyPreview on, the form's KeyPress sees Enter and Escape before the focused control
        ' does.
        Me.KeyPreview = True
        LanguageRM.Set_Language(Me)
        ShowEmpData()
    End Sub
    Private Sub frmLookupMGR_New_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Keys.Enter and Keys.Escape have the values 13 and 27, which are the character codes Asc
        ' returns for those keys.
        If Asc(e.KeyChar) = Keys.Enter Then
            btnSelect_Click(Me, EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnCancel_Click(Me, EventArgs.Empty)
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Dim IsAll As Boolean
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim Count As Integer = 0
        Dim strItemInDg As String
        Dim strParameter As String
        Lp_MGRCode = ""
        For i As Integer = 0 To dgvLookUp.Rows.Count - 1
            strItemInDg = ""
            If CBool(dgvLookUp.Rows(i).Cells("ColSeq").Value) Then
                Count = Count + 1
                strItemInDg = dgvLookUp.Rows(i).Cells("ColMGRCode").Value.ToString
                ' Each code gets a trailing comma, which is trimmed after the loop, so A,B,
                ' becomes A,B.
                Lp_MGRCode += QuaveLin.mFunction.CSQ(strItemInDg) & ","
            End If
            ' An unchecked row leaves both the item and the separator empty, so it adds nothing to
            ' _MGRCode.
            If Not CBool(dgvLookUp.Rows(i).Cells("ColSeq").Value) Then
                IsFlag = True
                strParameter = ""
            Else
                strParameter = ","
            End If
            ' Only the first checked row goes in without a separator. For rows A checked, B
            ' unchecked and C checked, the steps give A, then nothing, then ,C, which makes A,C.
            If Count = 1 Then
                _MGRCode += strItemInDg
            Else
                _MGRCode += strParameter & strItemInDg
            End If
        Next

        If Lp_MGRCode <> "" Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
        Else
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one item must be selected."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The checkbox replaces the joined list with ALL, while Lp_MGRCode keeps the individual
        ' codes.
        If chkbAll.Checked = True Then
            _MGRCode = "ALL"
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub dgvLookUp_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
        If e.RowIndex <> -1 Then
            Dim ind As Integer = e.RowIndex
            Dim i As Integer

            IsAll = False
            ' The current value is read by column index 0, and its opposite is written to ColSeq.
            If dgvLookUp.Rows(e.RowIndex).Cells(0).Value = True Then
                dgvLookUp.Rows(ind).Cells("ColSeq").Value = False
            Else
                dgvLookUp.Rows(ind).Cells("ColSeq").Value = True
            End If

            ' IsAll ends True if any row is unchecked, so chkbAll is checked only when every row
            ' is checked.
            For i = 0 To dgvLookUp.Rows.Count - 1
                If Not dgvLookUp.Rows(i).Cells("ColSeq").Value = True Then
                    IsAll = True
                End If
            Next

            If IsAll Then
                chkbAll.Checked = False
            Else
                chkbAll.Checked = True
            End If
        End If
    End Sub
    Private Sub dgvLookUp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub
    Private Sub chkbAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbAll.Click
        Dim i As Integer
        ' By the time Click runs, Checked already holds its new state, and that state is copied to
        ' every row.
        If chkbAll.Checked = True Then
            For i = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(i).Cells("ColSeq").Value = True
            Next
        Else
            For i = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(i).Cells("ColSeq").Value = False
            Next
        End If
    End Sub
#End Region
End Class
