''' <summary>
''' Shows the category lookup dialog, where the user ticks categories in a grid and confirms with
''' Select. On load, the form fills the grid from CategoryObj.Select_LookUpCategory and ticks every
''' row. Row clicks and the chkbAll box keep the grid and the "all" box in step. Select writes a
''' comma-joined list of CSQ-wrapped codes to Lp_CatCode and a display string to _categorycode and
''' _CatCode. Set ClassCode before the form loads, because the query reads Lp_ClassCode.
''' </summary>
Public Class frmLookupCategory_New
    Dim dt As New DataTable
    Public CategoryObj As New Category
    Dim _categorycode As String
    Dim IsFlag As Boolean
    Dim IsAll As Boolean

    Public Property CategoryCode As String
        Get
            Return _categorycode
        End Get
        Set(ByVal value As String)
            _categorycode = value
        End Set
    End Property

    ''' <summary>
    ''' Limits the list to one class: Select_LookUpCategory reads the class list from Lp_ClassCode.
    ''' </summary>
    Public WriteOnly Property ClassCode As String
        Set(ByVal value As String)
            Lp_ClassCode = CSQ(value)
        End Set
    End Property

    Private Sub ShowCategoryData()
        dt = CategoryObj.Select_LookUpCategory
        dgvLookUp.DataSource = dt

        ' Every row starts ticked, which matches a checked chkbAll.
        For i As Integer = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(i).Cells("ColSeq").Value = True
        Next
    End Sub

    Private Sub frmLookupCategory_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form's KeyPress handler catch Enter and Escape even when a child
        ' control has focus.
        Me.KeyPreview = True
        Call Set_Language(Me)
        Call ShowCategoryData()
    End Sub

    Private Sub frmLookupCategory_New_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            btnSelect_Click(Me, EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnCancel_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub dgvLookUp_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
        If e.RowIndex <> -1 Then
            Dim ObjRow As Integer = e.RowIndex
            Dim cont As Integer

            ' Within this handler, IsAll ends up True when at least one row is unticked.
            IsAll = False

            ' The new state is the inverse of the first cell's value, and it is written to ColSeq.
            If dgvLookUp.Rows(e.RowIndex).Cells(0).Value = True Then
                dgvLookUp.Rows(ObjRow).Cells("ColSeq").Value = False
            Else
                dgvLookUp.Rows(ObjRow).Cells("ColSeq").Value = True
            End If

            For cont = 0 To dgvLookUp.Rows.Count - 1
                If Not dgvLookUp.Rows(cont).Cells("ColSeq").Value = True Then
                    IsAll = True
                End If
            Next
            ' chkbAll is checked only when no row is left unticked.
            If IsAll = True Then
                chkbAll.Checked = False
            Else
                chkbAll.Checked = True
            End If
        End If

    End Sub

    Private Sub chkbAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbAll.Click
        ' chkbAll.Checked already holds its new state here, and every row is set to match it.
        If chkbAll.Checked = True Then
            Dim cont As Integer
            For cont = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(cont).Cells("ColSeq").Value = True
            Next
        Else
            Dim cont As Integer
            For cont = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(cont).Cells("ColSeq").Value = False
            Next
        End If

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim obj, obj2 As String
        Dim i As Integer
        Dim Count As Integer = 0

        ' Lp_CatCode is cleared on each Select, but _categorycode is only appended to.
        Lp_CatCode = ""

        For i = 0 To dgvLookUp.Rows.Count - 1
            obj = ""
            If dgvLookUp.Rows(i).Cells("ColSeq").Value Then
                Count += 1
                obj = dgvLookUp.Rows(i).Cells("ColCategoryCode").Value.ToString
                Lp_CatCode &= CSQ(obj) & ","
            End If

            If Not CBool(dgvLookUp.Rows(i).Cells("ColSeq").Value) Then
                IsFlag = True
                obj2 = ""
            Else
                obj2 = ","
            End If

            ' Only ticked rows add text. The first ticked row adds its bare code and later ones
            ' add a comma first, so ticking A and C but not B gives "A,C".
            If Count = 1 Then
                _categorycode &= obj
            Else
                _categorycode &= obj2 & obj
            End If

        Next

        If Lp_CatCode <> "" Then
            ' This drops the trailing comma. If nothing was ticked, a warning is shown and the
            ' dialog stays open.
            Lp_CatCode = Lp_CatCode.Substring(0, Lp_CatCode.Length - 1)
        Else
            MessageAlert.Show_NoHeader(Get_Language_ExactData("At least one item must be selected."), _
                                       "Warning", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' When chkbAll is checked, the code list is replaced by a word for "all": the Thai word
        ' when Use_Language is TH, otherwise "ALL".
        If chkbAll.Checked = True Then
            If LANRERO.Use_Language = "TH" Then
                _categorycode = "ทั้งหมด"
            Else
                _categorycode = "ALL"
            End If
        End If
        _CatCode = _categorycode

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub
End Class
