' Lets the user pick count-stock documents for the current sales code within a date range, and
' hands the choice back through shared state. On load the grid is filled from SalesTransac and
' every row is ticked. Clicking a row toggles its tick and keeps the all-rows checkbox in step,
' while that checkbox ticks or clears every row. Select writes the ticked document numbers, each
' passed through CSQ and joined by commas, into mDeclaration.Lp_DocNo, and builds display text in
' DocNo that becomes ALL (or its Thai word) when no row was unticked. Enter and Escape act as
' Select and Cancel.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Public Class frmLookupCountNo_New

    Private dt As DataTable
    Public CountStkObj As New CountStockOnVan
    Private SalesOrderObj As New SalesTransac
    Private _salesno As String
    Private _DocNo As String
    Private IsFlag As Boolean
    Private IsAll As Boolean
    Private strFromDate As String
    Private strToDate As String
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Keeps the date strings as given. ShowSalesOrder passes them straight to the query, so the
    ''' parameterless constructor leaves them unset.
    ''' </summary>
    Public Sub New(strFromDate_ As String, strToDate_ As String)

        ' This call is required by the designer.
        InitializeComponent()
        strFromDate = strFromDate_
        strToDate = strToDate_
    End Sub
    ''' <summary>
    ''' Read by the caller after OK. It holds the ticked document numbers joined by commas, or the
    ''' all-rows label.
    ''' </summary>
    Public Property DocNo() As String
        Get
            Return _DocNo
        End Get
        Set(ByVal Value As String)
            _DocNo = Value
        End Set
    End Property


    Private Sub ShowSalesOrder()

        Dim i As Integer
        Dim strSalesNo As String = mDeclaration.Lp_SalesCode

        ' The query is filtered by the current sales code from mDeclaration and by the stored date
        ' strings.
        dt = SalesOrderObj.GetCountStkHeaderBySalesIN_ByTime(True, strSalesNo, strFromDate, strToDate)

        dgvLookUp.DataSource = dt
        ' Every loaded row starts ticked, so pressing Select without changes yields the all-rows
        ' label.
        For i = 0 To dgvLookUp.Rows.Count - 1
            dgvLookUp.Rows(i).Cells("ColSeq").Value = True
        Next
    End Sub

    Private Sub frmLookupCountNo_New_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dgvLookUp.AutoGenerateColumns = False
        ' KeyPreview lets the form see Enter and Escape before the focused control does.
        Me.KeyPreview = True
        LanguageRM.Set_Language(Me)
        Call ShowSalesOrder()

    End Sub

    Private Sub frmLookupCountNo_New_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If Asc(e.KeyChar) = 13 Then

            Call btnSelect_Click(Me, System.EventArgs.Empty)

        ElseIf Asc(e.KeyChar) = 27 Then

            Call btnCancel_Click(Me, System.EventArgs.Empty)

        End If
    End Sub

#Region "Button"

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim i As Integer
        Dim count As Integer = 0
        ' Cleared first so the list holds only the rows ticked in this pass.
        mDeclaration.Lp_DocNo = ""
        For i = 0 To dgvLookUp.Rows.Count - 1
            Dim strDoc As String = ""
            Dim strComma As String

            If CBool(dgvLookUp.Rows(i).Cells("ColSeq").Value) Then
                count = count + 1
                strDoc = dgvLookUp.Rows(i).Cells("ColDocNo").Value.ToString
                mDeclaration.Lp_DocNo = mDeclaration.Lp_DocNo & CSQ(strDoc) & ","
            End If

            ' An unticked row sets IsFlag, which later keeps the list in DocNo instead of the
            ' all-rows label. The row adds an empty piece with no comma.
            If Not CBool(dgvLookUp.Rows(i).Cells("ColSeq").Value) Then
                IsFlag = True
                strComma = ""
            Else
                strComma = ","
            End If

            ' No comma goes before the first ticked document. For example, ticked A, unticked B
            ' and ticked C give A, then A again (count is still 1 and the piece is empty), then
            ' A,C.
            If count = 1 Then
                _DocNo = _DocNo & strDoc
            Else
                _DocNo = _DocNo & strComma & strDoc
            End If
        Next

        If mDeclaration.Lp_DocNo <> "" Then
            ' Drops the trailing comma left by the loop.
            mDeclaration.Lp_DocNo = mDeclaration.Lp_DocNo.Substring(0, mDeclaration.Lp_DocNo.Length - 1)
        End If

        If Not IsFlag Then
            If LANRERO.Use_Language = "TH" Then
                _DocNo = "ทั้งหมด"
            Else
                _DocNo = "ALL"
            End If
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

#End Region


#Region "Grid Control"

    Private Sub dgvLookUp_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
        Dim dr As Integer
        If e.RowIndex <> -1 Then
            dr = e.RowIndex
            Dim x As Integer
            IsAll = False

            If dgvLookUp.Rows(e.RowIndex).Cells(0).Value = True Then
                dgvLookUp.Rows(dr).Cells("ColSeq").Value = False
            Else
                dgvLookUp.Rows(dr).Cells("ColSeq").Value = True
            End If
            'get check IsAll
            For x = 0 To dgvLookUp.Rows.Count - 1
                ' IsAll ends True when any row is unticked, so chkbAll is checked only when every
                ' row is ticked.
                If Not (dgvLookUp.Rows(x).Cells("ColSeq").Value = True) Then
                    IsAll = True
                End If
            Next
            If IsAll Then
                chkbAll.Checked = False
            Else
                chkbAll.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Because this handles Click, setting chkbAll.Checked from the grid handler does not run it.
    ''' Only a user click, which has already toggled Checked, ticks or clears every row.
    ''' </summary>
    Private Sub chkbAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbAll.Click
        Dim dr As Integer

        If chkbAll.Checked = True Then
            For dr = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(dr).Cells("ColSeq").Value = True
            Next
        Else
            For dr = 0 To dgvLookUp.Rows.Count - 1
                dgvLookUp.Rows(dr).Cells("ColSeq").Value = False
            Next
        End If
    End Sub


#End Region

End Class
