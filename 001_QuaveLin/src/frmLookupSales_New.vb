''' <summary>
''' Shows employee sales rows in a grid, all ticked in ColSeq at first. The user can toggle single
''' rows or every row at once through chkbAll. On Select, the ticked sales codes are built into two
''' strings before the form closes with OK. KeyPreview sends Enter and Escape to Select and Cancel.
''' Lp_SalesCode collects the comma-joined codes, each passed through CSQ. _SalesCode collects a
''' comma-joined display list, which becomes a localized all word when chkbAll is ticked.
''' </summary>
Public Class frmLookupSales_New
    Dim dt As New DataTable
    Public EmployeeObj As New Employee

    Private _EmpCode As String
    Dim IsFlag As Boolean
    Dim IsAll As Boolean
    Public Property EmployeeCode() As String
        Get
            Return _EmpCode
        End Get
        Set(ByVal value As String)
            _EmpCode = value
        End Set
    End Property

    Private Sub ShowEmpData()
        ' At load IsAll still holds its default False when it is passed to the query.
        dt = EmployeeObj.Select_EmployeeLookupSales(IsAll)
        dgvLookUp.DataSource = dt

        For i = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(i).Cells("ColSeq").Value = True
        Next
    End Sub

    Private Sub frmLookupSales_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form's KeyPress see Enter and Escape before the focused control
        ' handles them.
        Me.KeyPreview = True
        Call LanguageRM.Set_Language(Me)

        Call ShowEmpData()

    End Sub

    Private Sub frmLookupSales_New_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Asc gives the character code, which is compared with Keys.Enter (13) and Keys.Escape
        ' (27).
        If Asc(e.KeyChar) = Keys.Enter Then
            btnSelect_Click(Me, System.EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnCancel_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim scode As String
        Dim c As String
        Dim i As Integer
        Dim flag As Integer = 0


        ' Cleared so that pressing Select again rebuilds the list instead of extending it.
        Lp_SalesCode = ""

        For i = 0 To dgvLookUp.Rows.Count - 1
            scode = ""
            If CV.Boolean(dgvLookUp.Rows(i).Cells("ColSeq").Value) Then
                flag += 1
                scode = dgvLookUp.Rows(i).Cells("ColSalesCode").Value.ToString
                Lp_SalesCode += CSQ(scode) & ","
            End If

            ' An unticked row leaves both c and scode empty, so it adds nothing to _SalesCode.
            If CV.Boolean(dgvLookUp.Rows(i).Cells("ColSeq").Value) = False Then
                IsFlag = True
                c = ""
            Else
                c = ","
            End If

            ' flag counts ticked rows seen so far. For A ticked, B unticked and C ticked: A
            ' appends A, B appends an empty string, and C appends a comma and C, giving A,C.
            If flag = 1 Then
                _SalesCode &= scode
            Else
                _SalesCode = _SalesCode & c & scode
            End If

        Next

        'กรณีที่ไม่เลือกเลย
        If Lp_SalesCode <> "" Then
            ' An empty list means nothing was ticked, so the warning shows and the form stays open
            ' with no DialogResult set.
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
        Else
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one item must be selected."), "Warning", MessageBoxButtons.OK,
                                       MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If


        If chkbAll.Checked = True Then
            If Use_Language = "TH" Then
                _SalesCode = "ทั้งหมด"
            Else
                _SalesCode = "ALL"
            End If
        End If


        ' Setting DialogResult closes the modal form so the caller can read the built strings.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub dgvLookUp_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
        ' A RowIndex of -1 means the header row was clicked.
        If e.RowIndex = -1 Then Exit Sub
        Dim i As Integer
        i = e.RowIndex
        IsAll = False

        If CV.Boolean(dgvLookUp.Rows(e.RowIndex).Cells(0).Value) = True Then
            dgvLookUp.Rows(i).Cells("ColSeq").Value = False
        Else
            dgvLookUp.Rows(i).Cells("ColSeq").Value = True
        End If

        ' After the toggle, IsAll ends True if any row is unticked, and chkbAll is then set to
        ' match.
        For j = 0 To dgvLookUp.Rows.Count - 1
            If CV.Boolean(dgvLookUp.Rows(j).Cells("ColSeq").Value) = False Then
                IsAll = True
            End If
        Next

        If IsAll Then
            chkbAll.Checked = False
        Else
            chkbAll.Checked = True
        End If

    End Sub

    Private Sub dgvLookUp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub chkbAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbAll.Click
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

    Private Sub dgvLookUp_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLookUp.CellContentClick

    End Sub

    Private Sub chkbAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbAll.CheckedChanged

    End Sub
End Class
