Imports System.Windows.Forms
Public Class frmLookupShopType_New

    ''' <summary>
    ''' The Select_ShopType_RPT call fills the DataSet it is given, and the grid binds to that
    ''' DataSet's "ShopType" table.
    ''' </summary>
    Public ShopTypeObj As New ShopType
    Private IsFlag As Boolean
    ''' <summary>
    ''' Set to True when at least one row is unticked after a cell click, and then used to decide
    ''' whether the all box is cleared.
    ''' </summary>
    Private IsAll As Boolean

    Private _ShopTypeCode As String
    Public Property ShopTypeCode() As String
        Get
            Return _ShopTypeCode
        End Get

        Set(ByVal Value As String)
            _ShopTypeCode = Value
        End Set
    End Property

    Private _ReturnCode As String
    ''' <summary>
    ''' After OK, this holds "ALL" when the all box is checked. Otherwise it holds each ticked code
    ''' passed through CSQ and joined by commas, so codes A and B give CSQ("A") &amp; "," &amp;
    ''' CSQ("B").
    ''' </summary>
    Public Property ReturnCode() As String
        Get
            Return _ReturnCode
        End Get

        Set(ByVal Value As String)
            _ReturnCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads the shop types and ticks every row, so the lookup opens with everything selected,
    ''' matching an all box that starts checked.
    ''' </summary>
    Private Sub ShowEmpData()
        Dim ds As New DataSet
        Dim i As Integer

        ShopTypeObj.Select_ShopType_RPT(ds)
        dgvLookUp.DataSource = ds.Tables("ShopType")

        For i = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(i).Cells("ColSeq").Value = True
        Next

    End Sub


    Private Sub frmLookupShopType_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form receive Enter and Escape before the focused control does, so
        ' the keys reach the Select and Cancel handlers below.
        Me.KeyPreview = True
        LanguageRM.Set_Language(Me)
        ShowEmpData()
    End Sub


    Private Sub frmLookupShopType_New_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13 ' Enter Key
                btnSelect_Click(Me, System.EventArgs.Empty)
            Case 27 ' ESC Key
                btnCancel_Click(Me, System.EventArgs.Empty)
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' DialogResult is set to OK only when something is selected, so the dialog stays open after
    ''' the warning and the user can choose again.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim i As Integer

        Dim CntCheck As Integer = 0
        ' Cleared first so that a second click does not append to the codes gathered by an earlier
        ' attempt.
        _ReturnCode = ""
        If chkbAll.Checked = True Then
            _ReturnCode = "ALL"
        Else
            Dim strCode As String
            For i = 0 To dgvLookUp.Rows.Count - 1
                strCode = ""
                If CBool(dgvLookUp.Rows(i).Cells("ColSeq").Value) Then
                    CntCheck = CntCheck + 1
                    strCode = dgvLookUp.Rows(i).Cells("colCode").Value.ToString
                    _ReturnCode &= CSQ(strCode) & ","
                End If
                If Not CBool(dgvLookUp.Rows(i).Cells("ColSeq").Value) Then
                    IsFlag = True
                End If


            Next
            If _ReturnCode <> "" Then
                ' Removes the trailing comma that the loop leaves after the last code.
                _ReturnCode = _ReturnCode.Substring(0, _ReturnCode.Length - 1)

            Else
                Dim pMsg As String = "At least one item must be selected."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(pMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub dgvLookUp_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
        ' A click on the column header gives a row index of -1, and there is no row to toggle.
        If e.RowIndex = -1 Then Exit Sub

        Dim i As Integer
        Dim intRow As Integer

        intRow = e.RowIndex
        IsAll = False

        ' Flips the clicked row's tick, reading the current state from the first column.
        If dgvLookUp.Rows(e.RowIndex).Cells(0).Value = True Then
            dgvLookUp.Rows(intRow).Cells("ColSeq").Value = False
        Else
            dgvLookUp.Rows(intRow).Cells("ColSeq").Value = True
        End If
        ' After the toggle, the all box mirrors the grid: it ends up checked only when no row is
        ' unticked.
        For i = 0 To dgvLookUp.Rows.Count - 1

            If dgvLookUp.Rows(i).Cells("ColSeq").Value <> True Then

                IsAll = True
            End If
        Next

        If IsAll = True Then
            chkbAll.Checked = False

        Else
            chkbAll.Checked = True

        End If

    End Sub

    Private Sub dgvLookUp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    ''' <summary>
    ''' Click fires after Checked has already changed, so the new state is copied to every row.
    ''' </summary>
    Private Sub chkbAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbAll.Click
        Dim i As Integer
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

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
