Option Explicit On
Option Strict On

Public Class frmLookupClass_New_

    Dim dt As New DataTable
    Public ClassObj As New ProductClass
    Private _branchcode As String
    Public Property BranchCode() As String
        Get
            Return _branchcode
        End Get
        Set(ByVal Value As String)
            _branchcode = Value
        End Set
    End Property

    Dim IsFlag As Boolean
    Dim IsAll As Boolean

    Private Sub ShowBranchData()
        dt = ClassObj.Select_ClassLookup()

        dgvLookUp.DataSource = dt

        ' Every row starts ticked, to match chkbAll, which starts checked.
        For i As Integer = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows.Item(i).Cells("ColSeq").Value = True
        Next

    End Sub

    Private Sub frmLookupClass_New_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call LanguageRM.Set_Language(Me)

        Call ShowBranchData()

    End Sub

    Private Sub frmLookupClass_New_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Enter and Escape have the character codes 13 and 27, the same as their Keys values.
        If Asc(e.KeyChar) = Keys.Enter Then btnSelect_Click(Me, System.EventArgs.Empty)
        If Asc(e.KeyChar) = Keys.Escape Then btnCancel_Click(Me, System.EventArgs.Empty)
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSelect_Click(sender As System.Object, e As System.EventArgs) Handles btnSelect.Click
        Dim Chk As Integer = 0
        Dim I As Integer
        Dim TmpWord As String
        Dim tmpclass As String

        Lp_ClassCode = ""

        For I = 0 To dgvLookUp.Rows.Count - 1
            'Check Select 
            TmpWord = ""
            If CBool(dgvLookUp.Rows.Item(I).Cells("ColSeq").Value) = True Then
                Chk = Chk + 1
                TmpWord = dgvLookUp.Rows.Item(I).Cells("ColClassCode").Value.ToString
                Lp_ClassCode = Lp_ClassCode & CSQ(TmpWord) & ","
            End If

            If CBool(dgvLookUp.Rows.Item(I).Cells("ColSeq").Value) = False Then
                IsFlag = True
                tmpclass = ""
            Else
                tmpclass = ","
            End If

            ' The first ticked row is added without a comma, and unticked rows add nothing. For
            ' example, ticked A, unticked B and ticked C give "A,C".
            If Chk = 1 Then
                _ClassCode = _ClassCode & TmpWord
            Else
                _ClassCode = _ClassCode & tmpclass & TmpWord
            End If

        Next
        ' This drops the trailing comma. With no rows ticked, Lp_ClassCode stays empty.
        If Lp_ClassCode <> "" Then
            Lp_ClassCode = Lp_ClassCode.Substring(0, Lp_ClassCode.Length - 1)
        End If

        ' When the all box is ticked, the display text becomes the word for all, but Lp_ClassCode
        ' still lists every ticked code.
        If chkbAll.Checked = True Then
            If Use_Language = "TH" Then
                _ClassCode = "ทั้งหมด"
            Else
                _ClassCode = "ALL"
            End If

        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub dgvLookUp_CellMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
        Dim CurRow As Integer
        If e.RowIndex = -1 Then Exit Sub
        CurRow = e.RowIndex


        IsAll = False

        ' Any cell in the row toggles the tick box, because column 0 is ColSeq.
        If CBool(dgvLookUp.Rows.Item(e.RowIndex).Cells(0).Value) = False Then
            dgvLookUp.Rows.Item(CurRow).Cells("ColSeq").Value = True
        Else
            dgvLookUp.Rows.Item(CurRow).Cells("ColSeq").Value = False
        End If


        ' IsAll is set when any row is unticked, and that unticks the all box.
        For i As Integer = 0 To dgvLookUp.Rows.Count - 1
            If CBool(dgvLookUp.Rows.Item(i).Cells("ColSeq").Value) = False Then
                IsAll = True
            End If
        Next

        If IsAll Then
            chkbAll.Checked = False
        Else
            chkbAll.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Click fires only on a user click, after Checked has already flipped. Setting Checked from
    ''' the grid handler raises no Click, so the rows are not reset there.
    ''' </summary>
    Private Sub chkbAll_Click(sender As System.Object, e As System.EventArgs) Handles chkbAll.Click

        If chkbAll.Checked = True Then
            For i As Integer = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows.Item(i).Cells("ColSeq").Value = True
            Next
        Else
            For i As Integer = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows.Item(i).Cells("ColSeq").Value = False
            Next

        End If


    End Sub
End Class
