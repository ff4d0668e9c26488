''' <summary>
''' A lookup dialog that lists the current branch's trip groups in a grid with a check column and
''' returns the user's choice through ReturnCode. Load fills the grid and ticks every row. Row
''' clicks toggle ticks and keep the all-checkbox in step, and clicking the checkbox pushes its
''' state to every row. On Select, ReturnCode becomes "ALL" or a comma-joined list of the ticked
''' codes, and the form closes with OK; Enter and Escape act as Select and Cancel.
''' </summary>
Public Class frmLookupTripGroup_New

    Dim TripGroupObj As New TripGroup
    Dim IsFlag As Boolean
    Dim IsAll As Boolean
    Dim _Code, _ReturnCode As String

    Public Property Code() As String
        Get
            Return _Code
        End Get
        Set(ByVal value As String)
            _Code = value
        End Set
    End Property

    Public Property ReturnCode() As String
        Get
            Return _ReturnCode
        End Get
        Set(ByVal value As String)
            _ReturnCode = value
        End Set
    End Property

    Private Sub ShowData()
        Dim Dtb As DataTable
        Dim i As Integer

        ' Rows come only from the current branch, and the grid is rebound to the returned table.
        Dtb = TripGroupObj.GetTripGroup_Branch(Lp_BranchCode)

        dgvLookUp.DataSource = Dtb
        ' Every row is ticked after binding, so the dialog opens with all groups selected.
        For i = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(i).Cells("ColSeq").Value = True
        Next

    End Sub

    Private Sub frmLookupTripGroup_New_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form's KeyPress see Enter and Escape before the focused grid or
        ' button does.
        Me.KeyPreview = True
        Call LanguageRM.Set_Language(Me)
        ShowData()
    End Sub
    Private Sub frmLookupTripGroup_New_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The character codes for Enter and Escape equal the numeric values of Keys.Enter and
        ' Keys.Escape, so the comparison works.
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
        Dim Code As String
        Dim Code_All As String

        Dim Str As String
        Dim i As Integer
        Dim CheckedCount As Integer = 0
        i = 0
        _ReturnCode = ""
        Code_All = ""
        Str = ""
        ' "ALL" is returned instead of a code list, so the caller must test for it before treating
        ' ReturnCode as a list.
        If chkbAll.Checked = True Then
            _ReturnCode = "ALL"
        Else
            Code = ""

            Code_All = ""
            For i = 0 To dgvLookUp.Rows.Count - 1
                Str = ""
                If CBool(dgvLookUp.Rows(i).Cells("ColSeq").Value) Then
                    CheckedCount = CheckedCount + 1
                    Str = dgvLookUp.Rows(i).Cells("colCode").Value.ToString
                    ' With rows A and B ticked, this builds "CSQ(A),CSQ(B)," and the trailing
                    ' comma is removed below.
                    _ReturnCode += CSQ(Str) + ","

                End If
                If Not CBool(dgvLookUp.Rows(i).Cells("ColSeq").Value) Then
                    IsFlag = True
                End If
            Next i

            ' An empty result means no row was ticked; the warning is shown and the sub exits
            ' before DialogResult is set, so the dialog stays open.
            If _ReturnCode <> "" Then
                _ReturnCode = _ReturnCode.Substring(0, _ReturnCode.Length - 1)
            Else
                Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one item must be selected."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

        End If


        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub dgvLookUp_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
        Dim i As Integer
        i = e.RowIndex


        ' A RowIndex of -1 is a header click, which changes nothing.
        If e.RowIndex <> -1 Then
            IsAll = False

            If dgvLookUp.Rows(e.RowIndex).Cells(0).Value() = True Then
                dgvLookUp.Rows(i).Cells("ColSeq").Value = False
            Else
                dgvLookUp.Rows(i).Cells("ColSeq").Value = True
            End If

            ' IsAll ends True when any row is unticked, and in that case the all-checkbox is
            ' cleared.
            For i = 0 To dgvLookUp.Rows.Count - 1
                If dgvLookUp.Rows(i).Cells("ColSeq").Value <> True Then
                    IsAll = True
                End If
            Next i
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
        Dim i As Integer
        ' Click fires after Checked has already flipped, so the new state is copied to every row.
        If chkbAll.Checked = True Then
            For i = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(i).Cells("ColSeq").Value = True
            Next i
        Else

            For i = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(i).Cells("ColSeq").Value = False
            Next i
        End If
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
