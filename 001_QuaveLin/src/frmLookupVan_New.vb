''' <summary>
''' Lookup dialog that lists the branch's vans, all checked at first, and lets the user narrow the
''' selection before confirming. ShowVanData fills the grid when the form loads. The grid's cell
''' clicks and the chkbAll box keep each other in step. On Select, the checked codes go into the
''' shared mDeclaration fields: Lp_VanNo holds them as a CSQ-formatted, comma-separated list, and
''' _VanNo holds a display string, or the language's word for "all" when no row is unchecked.
''' </summary>
Public Class frmLookupVan_New

    Dim ds As New DataSet()
    Public VanObj As New Van()
    ''' <summary>
    ''' Set by the cell-click handler when at least one row is unchecked, which then clears chkbAll.
    ''' </summary>
    Dim IsAll As Boolean
    ''' <summary>
    ''' Set when Select meets an unchecked row, so _VanNo keeps the listed codes instead of the
    ''' "all" label.
    ''' </summary>
    Dim IsFlag As Boolean
    ''' <summary>
    ''' Passed to Select_LookUpVanNo to decide which vans are loaded.
    ''' </summary>
    Dim IsWarehouse As Boolean

    Public Sub New(ByVal _IsWarehouse As Boolean)
        InitializeComponent()
        IsWarehouse = _IsWarehouse
    End Sub

    Public Property VanNo() As String
        Get
            Return mDeclaration._VanNo
        End Get
        Set(ByVal value As String)
            mDeclaration._VanNo = value
        End Set
    End Property

    ''' <summary>
    ''' Every row starts checked, so confirming straight away selects all vans.
    ''' </summary>
    Private Sub ShowVanData()

        VanObj.Select_LookUpVanNo(ds, IsWarehouse, mDeclaration.Lp_BranchCode)

        dgvLookUp.DataSource = ds.Tables("Van")
        For i As Integer = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(i).Cells("ColSeq").Value = True
        Next

    End Sub

    Private Sub frmLookupVan_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lets the form's KeyPress handler see Enter and Escape even while the grid has focus.
        Me.KeyPreview = True
        LanguageRM.Set_Language(Me)
        ShowVanData()
    End Sub

    Private Sub frmLookupVan_New_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter acts as Select and Escape as Cancel.
        If Asc(e.KeyChar) = Keys.Enter Then
            Call btnSelect_Click(Me, EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            Call btnCancel_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        Dim i As Integer
        Dim CheckedCount As Integer = 0
        Dim CheckedVanNo As String
        ' Both strings are cleared first so a repeated Select does not append to an earlier
        ' result.
        mDeclaration.Lp_VanNo = ""
        mDeclaration._VanNo = ""

        For i = 0 To dgvLookUp.Rows.Count - 1
            CheckedVanNo = ""
            If CBool(dgvLookUp.Rows(i).Cells("ColSeq").Value) Then
                CheckedCount += 1
                CheckedVanNo = dgvLookUp.Rows(i).Cells("ColVanNo").Value.ToString
                ' For example, with rows A and C checked, this builds CSQ(A) + "," + CSQ(C) + ",".
                ' The trailing comma is removed after the loop.
                mDeclaration.Lp_VanNo &= mFunction.CSQ(CheckedVanNo) & ","
            End If
            Dim Separator As String
            If Not CBool(dgvLookUp.Rows(i).Cells("ColSeq").Value) Then
                IsFlag = True
                Separator = ""
            Else
                Separator = ","
            End If

            ' The first checked code gets no leading comma. Unchecked rows add nothing, because
            ' both CheckedVanNo and Separator are empty for them.
            If CheckedCount = 1 Then
                mDeclaration._VanNo &= CheckedVanNo
            Else
                mDeclaration._VanNo &= Separator & CheckedVanNo
            End If
        Next

        ' The string stays empty when nothing is checked, so the Substring call is skipped.
        If mDeclaration.Lp_VanNo <> "" Then
            mDeclaration.Lp_VanNo = mDeclaration.Lp_VanNo.Substring(0, mDeclaration.Lp_VanNo.Length - 1)
        End If

        ' This branch also runs when the grid has no rows.
        If IsFlag = False Then
            If LANRERO.Use_Language = "TH" Then
                mDeclaration._VanNo = "ทั้งหมด"
            Else
                mDeclaration._VanNo = "ALL"
            End If
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub dgvLookUp_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
        ' A click on a header has RowIndex -1 and is ignored.
        If e.RowIndex <> -1 Then

            Dim r As Integer = e.RowIndex
            IsAll = False
            Dim i As Integer

            ' Flips the clicked row's check.
            If dgvLookUp.Rows(e.RowIndex).Cells(0).Value = True Then
                dgvLookUp.Rows(r).Cells("ColSeq").Value = False
            Else
                dgvLookUp.Rows(r).Cells("ColSeq").Value = True
            End If

            ' A single unchecked row is enough to clear chkbAll. Otherwise the box is checked.
            For i = 0 To dgvLookUp.Rows.Count - 1
                If Not (dgvLookUp.Rows(i).Cells("ColSeq").Value = True) Then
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

    ''' <summary>
    ''' Copies the box's new state to every row.
    ''' </summary>
    Private Sub chkbAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbAll.Click
        Dim i As Integer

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

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
