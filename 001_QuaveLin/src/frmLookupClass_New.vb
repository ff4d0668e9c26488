' Lets the user tick product classes in a grid and hands the choice back through DialogResult and
' the ClassCode property. Loading binds the rows from ClassObj and ticks every one. Row clicks and
' the all-box keep each other in step, so chkbAll ends checked only when every row is ticked. On
' Select, the ticked codes become a comma list in Lp_ClassCode and a display string in _ClassCode,
' and the dialog closes only if at least one row is ticked.
Imports System.Data.SqlClient

Public Class frmLookupClass_New

    Dim dt As New DataTable
    Public ClassObj As New ProductClass
    Dim _branchcode As String
    Dim IsFlag As Boolean
    Dim IsAll As Boolean
    Public Property BranchCode() As String
        Get
            Return _branchcode
        End Get
        Set(ByVal val As String)
            _branchcode = val
        End Set
    End Property
    ''' <summary>
    ''' The ticked codes as the dialog leaves them in _ClassCode: "A,C", or the word for all.
    ''' </summary>
    Public ReadOnly Property ClassCode() As String
        Get
            Return _ClassCode
        End Get
    End Property

    ''' <summary>
    ''' Every row is ticked right after binding, so the dialog opens with all classes chosen.
    ''' </summary>
    Private Sub ShowEmpData()
        dt = ClassObj.Select_ClassLookup
        dgvLookUp.DataSource = dt

        For iCtr As Integer = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(iCtr).Cells("ColSeq").Value = True
        Next

    End Sub

    Private Sub frmLookupSales_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' KeyPreview lets this form's KeyPress see Enter and Escape before the grid or buttons
        ' handle them.
        Me.KeyPreview = True
        Call LanguageRM.Set_Language(Me)
        Call ShowEmpData()
    End Sub

    Private Sub frmLookupSales_New_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Asc of the typed character is compared with the Keys values, which match the character
        ' codes for Enter (13) and Escape (27).
        If Asc(e.KeyChar) = Keys.Enter Then
            Call btnSelect_Click(Me, EventArgs.Empty)
        Else
            If Asc(e.KeyChar) = Keys.Escape Then
                Call btnCancel_Click(Me, EventArgs.Empty)
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim count As Integer = 0
        Dim ii As Integer
        Dim sChkCode As String
        Dim Seperator As String

        ' Both outputs are cleared before the scan, so an attempt with nothing ticked leaves them
        ' empty while the dialog stays open.
        Lp_ClassCode = ""
        _ClassCode = ""
        For ii = 0 To dgvLookUp.Rows.Count - 1
            sChkCode = ""
            If CV.Boolean(dgvLookUp.Rows(ii).Cells("ColSeq").Value) = True Then
                count += 1
                sChkCode = dgvLookUp.Rows(ii).Cells("ColClassCode").Value.ToString
                ' Each ticked code passes through CSQ before the comma is added, so Lp_ClassCode
                ' holds the processed codes while _ClassCode holds the raw ones.
                Lp_ClassCode += CSQ(sChkCode) & ","
            End If
            If CV.Boolean(dgvLookUp.Rows(ii).Cells("ColSeq").Value) = False Then
                IsFlag = True
                Seperator = ""
            Else
                Seperator = ","
            End If
            ' With A ticked, B unticked and C ticked, A sets count to 1 and gives "A", B appends
            ' an empty code with an empty separator, and C appends ",C" to give "A,C". Unticked
            ' rows before the first tick add nothing.
            If count = 1 Then
                _ClassCode += sChkCode
            Else
                _ClassCode += (Seperator) & "" & (sChkCode)
            End If
        Next

        If Lp_ClassCode <> "" Then
            ' Drops the comma left after the last code.
            Lp_ClassCode = Lp_ClassCode.Substring(0, Lp_ClassCode.Length - 1)
        Else

            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one item must be selected."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            ' Returning without setting DialogResult keeps the dialog open so the user can tick a
            ' row.
            Exit Sub
        End If

        ' With the all-box checked, the display text becomes the word for all in the current
        ' language, but Lp_ClassCode still lists each code.
        If chkbAll.Checked = True Then
            If Use_Language = "TH" Then
                _ClassCode = "ทั้งหมด"
            Else
                _ClassCode = "ALL"
            End If
        End If


        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub dgvLookUp_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
        Dim i As Integer
        ' RowIndex -1 is the header row, which does not toggle anything.
        If e.RowIndex <> -1 Then
            Dim row As Integer = e.RowIndex
            IsAll = False

            ' The tick state is read from column 0 and its opposite is written to ColSeq.
            If CV.Boolean(dgvLookUp.Rows(e.RowIndex).Cells(0).Value) = True Then
                dgvLookUp.Rows(row).Cells("ColSeq").Value = False
            Else
                dgvLookUp.Rows(row).Cells("ColSeq").Value = True
            End If

            ' IsAll ends True if any row is unticked, which clears chkbAll; otherwise every row is
            ' ticked and chkbAll is checked.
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
        Dim i As Integer

        ' By the time Click runs, Checked already holds the new state, and every row is set to
        ' match it.
        If chkbAll.Checked Then
            For i = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(i).Cells("ColSeq").Value = True

            Next i
        Else
            For i = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(i).Cells("ColSeq").Value = False
            Next i
        End If
    End Sub

    Private Sub dgvLookUp_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub
End Class
