''' <summary>
''' Shows a customer lookup dialog whose grid rows carry a tick column, all ticked when the form
''' loads. Rows are toggled one at a time by clicking or all together through the check box, and the
''' two stay in step. Pressing select turns the ticked rows into two customer lists stored in the
''' shared mDeclaration fields, then closes the dialog with OK. The constructor's province, amphur
''' and shop type values decide which lookup fills the grid during Load.
''' </summary>
Public Class frmLookupCustomer_New
    Private dt As New DataTable
    Public CustObj As New Customer

    Private _ProvinceCode As String = ""
    Private _AmphurCode As String = ""
    Private _ShopType As String = ""

    Private _custno, _groupcode, _groupcode2, _periodid As String
    Private IsFlag, IsAll As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Stores the filters only; ShowCustomerData reads them later, during Load. A non-empty
    ''' province code switches it to the province and amphur lookup.
    ''' </summary>
    Public Sub New(ByVal _byProvinceCode As String, ByVal _byAmphurCode As String, Optional ByVal _byShopType As String = "")
        InitializeComponent()
        _ProvinceCode = _byProvinceCode
        _AmphurCode = _byAmphurCode
        _ShopType = _byShopType
    End Sub

    Public Property CustNo() As String
        Get
            Return _custno
        End Get
        Set(ByVal vData As String)
            _custno = vData
        End Set
    End Property

    ''' <summary>
    ''' Replaces the grid source and then ticks every row, so a fresh load always starts with every
    ''' customer selected. With an empty province code, only the shop type filters the lookup.
    ''' </summary>
    Private Sub ShowCustomerData()
        If _ProvinceCode.Length > 0 Then
            dt = CustObj.Select_CustomerLookup(_ProvinceCode, _AmphurCode, _ShopType)
        Else
            dt = CustObj.Select_CustomerLookup(_ShopType)
        End If
        dgvLookUp.DataSource = dt
        For i As Integer = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(i).Cells("ColSeq").Value = True
        Next
    End Sub

    Private Sub frmLookupCustomer_New_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            btnSelect_Click(Me, System.EventArgs.Empty)
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnCancel_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub frmLookupCustomer_New_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' KeyPreview lets the form's KeyPress handler see Enter and Escape before the focused
        ' control does, so the keyboard acts like the select and cancel buttons.
        Me.KeyPreview = True
        LanguageRM.Set_Language(Me)
        ShowCustomerData()
    End Sub

    ''' <summary>
    ''' Fills Lp_CustCode with each ticked customer number passed through CSQ, with commas between
    ''' them. It fills _CustCode with the plain numbers. For example, with rows A ticked, B unticked
    ''' and C ticked, _CustCode becomes "A,C". Unticked rows add an empty comma and an empty code,
    ''' so they leave no gap.
    ''' </summary>
    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Dim i As Integer
        Dim j As Integer = 0
        mDeclaration.Lp_CustCode = ""
        mDeclaration._CustCode = ""
        For i = 0 To dgvLookUp.Rows.Count - 1
            Dim _CustCode As String = ""
            Dim _Comma As String
            If CV.Boolean(dgvLookUp.Rows(i).Cells("ColSeq").Value) = True Then
                j = j + 1
                _CustCode = dgvLookUp.Rows(i).Cells("ColCustNo").Value.ToString
                mDeclaration.Lp_CustCode = mDeclaration.Lp_CustCode & CSQ(_CustCode) & ","
            End If

            If CV.Boolean(dgvLookUp.Rows(i).Cells("ColSeq").Value) = False Then
                IsFlag = True
                _Comma = ""
            Else
                _Comma = ","
            End If

            If j = 1 Then
                mDeclaration._CustCode = mDeclaration._CustCode & _CustCode
            Else
                mDeclaration._CustCode = mDeclaration._CustCode & _Comma & _CustCode
            End If

        Next
        ' Drops the trailing comma. When nothing is ticked, the warning shows and the dialog stays
        ' open with no DialogResult set.
        If Not mDeclaration.Lp_CustCode = "" Then
            mDeclaration.Lp_CustCode = mDeclaration.Lp_CustCode.Substring(0, mDeclaration.Lp_CustCode.Length - 1)
        Else
            Dim _msg As String = "At least one item must be selected."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(_msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' When the check box is ticked, only _CustCode is replaced with ALL. Lp_CustCode keeps the
        ' full list.
        If chkbAll.Checked = True Then
            mDeclaration._CustCode = "ALL"
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Flips the clicked row's tick, reading its current state from the first column. It then
    ''' rescans every row. IsAll ends True as soon as any row is unticked, which clears the check
    ''' box. Otherwise the box is ticked.
    ''' </summary>
    Private Sub dgvLookUp_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
        If e.RowIndex <> -1 Then
            Dim r As Integer = e.RowIndex
            Dim i As Integer
            IsAll = False
            If dgvLookUp.Rows(e.RowIndex).Cells(0).Value = True Then
                dgvLookUp.Rows(r).Cells("ColSeq").Value = False
            Else
                dgvLookUp.Rows(r).Cells("ColSeq").Value = True
            End If
            For i = 0 To dgvLookUp.Rows.Count - 1
                If Not dgvLookUp.Rows(i).Cells("ColSeq").Value = True Then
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
    ''' Click fires after Checked has already changed, so the new state is copied to every row.
    ''' </summary>
    Private Sub chkbAll_Click(sender As Object, e As EventArgs) Handles chkbAll.Click
        If chkbAll.Checked = True Then
            For i As Integer = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(i).Cells("ColSeq").Value = True
            Next
        Else
            For i As Integer = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(i).Cells("ColSeq").Value = False
            Next
        End If
    End Sub

    Private Sub dgvLookUp_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLookUp.CellContentClick

    End Sub
End Class
