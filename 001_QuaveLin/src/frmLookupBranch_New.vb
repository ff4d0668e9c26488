''' <summary>
''' Shows the branches as a ticked list and turns the ticks into branch selections for a caller that
''' opens the form as a dialog. On load every row is ticked. Clicking a row toggles it and keeps the
''' select-all box in step, while clicking that box ticks or clears every row. Selecting builds two
''' comma-joined lists from the ticked rows: Lp_BranchCode, with each code passed through CSQ, and
''' the BranchCode property, which is also written to mDeclaration._BrancCode. Enter and Escape act
''' as the select and cancel buttons.
''' </summary>
Public Class frmLookupBranch_New
    Dim dt As New DataTable
    Public BranchObj As New Branch
    Dim _branchcode As String
    ''' <summary>
    ''' Set during selection when any row is unticked. It stays False only when every row is ticked,
    ''' and then the code list is swapped for an all-branches label.
    ''' </summary>
    Dim IsFlag As Boolean
    ''' <summary>
    ''' True after a row click when at least one row is unticked, which means the select-all box
    ''' must be cleared.
    ''' </summary>
    Dim IsAll As Boolean

    Public Property BranchCode() As String
        Get
            Return _branchcode
        End Get
        Set(ByVal value As String)
            _branchcode = value
        End Set
    End Property
    Private Sub ShowBranchData()
        dt = BranchObj.Select_BranchLookup
        dgvLookUp.DataSource = dt

        ' Ticks every row so the lookup opens with all branches selected.
        For i = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(i).Cells("ColSeq").Value = True

        Next

    End Sub
    Private Sub frmLookupBranch_New_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Lets the form's KeyPress see Enter and Escape before the focused control handles them.
        Me.KeyPreview = True

        LanguageRM.Set_Language(Me)
        ShowBranchData()
    End Sub

    Private Sub frmLookupBranch_New_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' 13 is Enter and 27 is Escape.
        If Asc(e.KeyChar) = 13 Then
            btnSelect_Click(Me, EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = 27 Then
            btnCancel_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim Seq As String

        Dim i As Integer
        Dim ScanSeq As Integer = 0

        Dim Code As String

        ' Lp_BranchCode is rebuilt from the grid on each press. If it is still empty after the
        ' loop, nothing was ticked.
        Lp_BranchCode = ""
        IsFlag = False

        For i = 0 To dgvLookUp.Rows.Count - 1

            Seq = ""

            If CV.Boolean(dgvLookUp.Rows(i).Cells("ColSeq").Value) = True Then
                ScanSeq += 1
                Seq = dgvLookUp.Rows(i).Cells("ColBranchCode").Value.ToString
                Lp_BranchCode = Lp_BranchCode & CSQ(Seq) & ","
            End If

            If CV.Boolean(dgvLookUp.Rows(i).Cells("ColSeq").Value) = False Then
                IsFlag = True
                Code = ""
            Else
                Code = ","
            End If

            ' An unticked row leaves Seq and Code empty and appends nothing. The first ticked row
            ' is appended bare and later ones get a leading comma, so ticks on A and C with B
            ' clear give A,C.
            If ScanSeq = 1 Then
                _branchcode = _branchcode & Seq
            Else
                _branchcode = _branchcode & Code & Seq
            End If

        Next

        If Not Lp_BranchCode = "" Then
            ' Drops the trailing comma left by the loop. With nothing ticked, the dialog stays
            ' open after the warning.
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        Else
            Dim MsgAtLeast As String = "At least one item must be selected."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(MsgAtLeast), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' When no row was unticked, the code list is replaced by the all-branches label, in Thai
        ' if the interface language is TH.
        If IsFlag = False Then
            If LANRERO.Use_Language = "TH" Then
                _branchcode = "ทั้งหมด"
            Else
                _branchcode = "ALL"
            End If

        End If

        ' Setting DialogResult closes the modal dialog. The caller then reads Lp_BranchCode and
        ' BranchCode, which the report screens read as the shared _BrancCode.
        mDeclaration._BrancCode = _branchcode
        Me.DialogResult = System.Windows.Forms.DialogResult.OK


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes the dialog without writing mDeclaration._BrancCode.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub dgvLookUp_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick

        Dim RowNo As Integer
        If e.RowIndex <> -1 Then
            RowNo = e.RowIndex
            IsAll = False
            ' Toggles the tick from its current value, then rescans all rows so the select-all box
            ' is checked only when no row is left unticked.
            If CV.Boolean(dgvLookUp.Rows(e.RowIndex).Cells(0).Value) = True Then
                dgvLookUp.Rows(RowNo).Cells("ColSeq").Value = False
            Else
                dgvLookUp.Rows(RowNo).Cells("ColSeq").Value = True
            End If

            For i = 0 To dgvLookUp.Rows.Count - 1
                If CV.Boolean(dgvLookUp.Rows(i).Cells("ColSeq").Value) = False Then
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
        ' The Click event fires after the box has toggled, so Checked already holds the new state,
        ' which is copied to every row.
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

    Private Sub chkbAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbAll.CheckedChanged

    End Sub
End Class
