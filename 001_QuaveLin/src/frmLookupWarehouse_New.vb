''' <summary>
''' Shows warehouse rows in a grid with a tick box on each and, when the user confirms, hands back
''' the ticked codes through shared mDeclaration fields. Load fills the grid through
''' Select_Warehouse and ticks every row. Row clicks and the select-all box then change the ticks
''' and keep each other in step. On Select or Enter, the ticked codes are written to Lp_VanNo, each
''' passed through CSQ, and as a plain comma list to _VanNo, which is replaced by a
''' language-dependent "all" label if IsFlag was never set.
''' </summary>
Public Class frmLookupWarehouse_New
    Private ds As New DataSet
    Public VanObj As New Van
    Private IsAll As Boolean
    Private IsFlag As Boolean
    Private bybranchCode As String = ""

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub New(ByVal bybranchCode_ As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.bybranchCode = bybranchCode_
    End Sub

    ''' <summary>
    ''' Reads and writes the shared mDeclaration._VanNo, so it returns whatever btnSelect_Click last
    ''' stored rather than a value held by this form.
    ''' </summary>
    Public Property VanNo() As String
        Get
            Return mDeclaration._VanNo
        End Get
        Set(ByVal value As String)
            mDeclaration._VanNo = value
        End Set
    End Property

    Private Sub ShowVanData()
        ' The parameterless constructor leaves the branch code empty, so that path loads without a
        ' branch argument.
        If bybranchCode.Length > 0 Then
            ds = VanObj.Select_Warehouse(ds, bybranchCode)
        Else

            ds = VanObj.Select_Warehouse(ds)
        End If
        dgvLookUp.DataSource = ds.Tables(0)

        Dim _Row As DataGridViewRow
        Dim i As Integer

        ' Every row starts ticked, so confirming without changes gives every code and the "all"
        ' label.
        For i = 0 To dgvLookUp.Rows.Count - 1
            _Row = dgvLookUp.Rows(i)
            _Row.Cells("ColSeq").Value = True
        Next
    End Sub


    Private Sub frmLookupWarehouse_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form's KeyPress handler see Enter and Escape before the focused
        ' control does.
        Me.KeyPreview = True
        Set_Language(Me)
        ShowVanData()
    End Sub

    Private Sub frmLookupWarehouse_New_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Asc gives the character code, compared with Keys values: Enter is 13 (carriage return)
        ' and Escape is 27.
        If Asc(e.KeyChar) = Keys.Enter Then
            btnSelect_Click(Me, EventArgs.Empty)
            Exit Sub
        End If
        If Asc(e.KeyChar) = Keys.Escape Then
            btnCancel_Click(Me, EventArgs.Empty)
            Exit Sub
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


    Private Sub btnSelect_Click(sender As System.Object, e As System.EventArgs) Handles btnSelect.Click
        Dim _Row As DataGridViewRow
        Dim i As Integer
        Dim CheckedCount As Integer = 0
        Dim VanNO As String
        Dim Separator As String
        ' Both outputs are cleared first because the loop below only appends to them.
        mDeclaration.Lp_VanNo = ""
        mDeclaration._VanNo = ""


        For i = 0 To dgvLookUp.Rows.Count - 1
            _Row = dgvLookUp.Rows(i)
            VanNO = ""
            If CBool(_Row.Cells("ColSeq").Value) Then

                CheckedCount = CheckedCount + 1
                VanNO = _Row.Cells("ColVanNo").Value.ToString
                mDeclaration.Lp_VanNo = mDeclaration.Lp_VanNo & CSQ(VanNO) & ","

            End If

            If Not CBool(_Row.Cells("ColSeq").Value) Then
                ' IsFlag is a form field and is never set back to False, so once an unticked row
                ' has been seen, later confirms from this form instance never use the "all" label.
                IsFlag = True
                Separator = ""
            Else
                Separator = ","
            End If


            ' Unticked rows leave VanNO and Separator empty and add nothing. From the second ticked
            ' code on, a comma goes first, so ticking A and C but not B gives "A,C".
            If CheckedCount = 1 Then

                mDeclaration._VanNo = mDeclaration._VanNo & VanNO
            Else
                mDeclaration._VanNo = mDeclaration._VanNo & Separator & VanNO
            End If

        Next

        If mDeclaration.Lp_VanNo <> "" Then
            ' Removes the comma added after every ticked code. For example, "A,B," becomes "A,B".
            mDeclaration.Lp_VanNo = mDeclaration.Lp_VanNo.Substring(0, mDeclaration.Lp_VanNo.Length - 1)
        End If
        If IsFlag = False Then

            If Use_Language = "TH" Then
                mDeclaration._VanNo = "ทั้งหมด"
            Else
                mDeclaration._VanNo = "ALL"
            End If

        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub dgvLookUp_CellMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick

        If e.RowIndex <> -1 Then
            Dim i As Integer = e.RowIndex
            Dim _Row As DataGridViewRow
            Dim Seq As Integer
            IsAll = False
            ' Reads the tick from the first cell of the clicked row and writes the opposite value
            ' to ColSeq.
            If dgvLookUp.Rows(e.RowIndex).Cells(0).Value = True Then
                dgvLookUp.Rows(i).Cells("ColSeq").Value = False
            Else
                dgvLookUp.Rows(i).Cells("ColSeq").Value = True
            End If

            ' IsAll ends up True when at least one row is unticked, so chkbAll is checked only
            ' when every row is ticked.
            For Seq = 0 To dgvLookUp.Rows.Count - 1
                _Row = dgvLookUp.Rows(Seq)
                If Not _Row.Cells("ColSeq").Value = True Then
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

    Private Sub chkbAll_Click(sender As System.Object, e As System.EventArgs) Handles chkbAll.Click
        Dim i As Integer
        Dim _Row As DataGridViewRow
        ' Click is raised after the box has changed its own Checked state, so the new state is
        ' copied to every row.
        If chkbAll.Checked = True Then
            For i = 0 To dgvLookUp.Rows.Count - 1
                _Row = dgvLookUp.Rows(i)
                _Row.Cells("ColSeq").Value = True
            Next
        Else
            For i = 0 To dgvLookUp.Rows.Count - 1
                _Row = dgvLookUp.Rows(i)
                _Row.Cells("ColSeq").Value = False
            Next


        End If

    End Sub
End Class
