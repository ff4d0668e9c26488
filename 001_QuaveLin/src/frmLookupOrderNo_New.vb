''' <summary>
''' A lookup dialog that loads document numbers into a grid with a tick column and returns the
''' ticked ones. On load it sets the form language and calls ShowSalesOrder, which chooses a query
''' from the transaction type, date range and PO status passed to the constructor. Row clicks and
''' the All checkbox keep the row ticks and the checkbox in step. Select fills the global Lp_DocNo
''' and the DocNo property, then closes with OK; Enter and Escape act as Select and Cancel.
''' </summary>
Public Class frmLookupOrderNo_New

  Dim dt As New DataTable
  Public OrderObj As New SalesOrder
  Dim SalesOrderObj As New SalesTransac
  Dim _salesno As String
  Dim _DocNo As String
  Dim IsFlag, IsAll As Boolean
  Dim strFromDate, strToDate As String
  ''' <summary>
  ''' The parameterless constructor keeps "3", which falls to the sales-code branch of
  ''' ShowSalesOrder.
  ''' </summary>
  Dim strTransacType As String = "3"
  Dim strPO_Status As String = ""

  Sub New()
    InitializeComponent()
  End Sub

  Sub New(ByVal strTransacType_ As String, ByVal strFromDate_ As String, ByVal strToDate_ As String)
    InitializeComponent()
    strTransacType = strTransacType_
    strFromDate = strFromDate_
    strToDate = strToDate_
  End Sub

  Sub New(ByVal strTransacType_ As String, ByVal strFromDate_ As String, ByVal strToDate_ As String, ByVal strPO_Status_ As String)
    InitializeComponent()
    strTransacType = strTransacType_
    strFromDate = strFromDate_
    strToDate = strToDate_
    strPO_Status = strPO_Status_
  End Sub

  Public Property DocNo() As String
    Set(ByVal value As String)
      _DocNo = value
    End Set
    Get
      Return _DocNo
    End Get
  End Property

  Private Sub ShowSalesOrder()
    Dim I As Integer
    Dim strSalesCode As String
    strSalesCode = Lp_SalesCode
    ' Types A, B, 9, 1 and 2 filter by Lp_VanNo and PO also uses strPO_Status. Other types filter
    ' by sales code, and by date only when a from-date is given.
    If strTransacType.ToUpper = "A" Or strTransacType.ToUpper = "B" Or strTransacType.ToUpper = "9" Or strTransacType = "1" Or strTransacType = "2" Then
      dt = SalesOrderObj.Sales_LookupDocNo_byWarehouse(strFromDate, strToDate, strTransacType, Lp_VanNo)
    ElseIf strTransacType.ToUpper = "PO" Then
      dt = SalesOrderObj.PO_LookupDocNo_byWarehouse(strFromDate, strToDate, Lp_VanNo, strPO_Status)
    Else
      If Not String.IsNullOrEmpty(strFromDate) Then
        dt = SalesOrderObj.Sales_LookupDocNo(strFromDate, strToDate, strTransacType, strSalesCode)
      Else
        dt = SalesOrderObj.Sales_LookupOrderNo(strTransacType, strSalesCode)
      End If
    End If
    dgvLookUp.DataSource = dt
    ' Every loaded row starts ticked, so pressing Select with no changes returns all rows.
    For I = 0 To dgvLookUp.Rows.Count - 1
      dgvLookUp.Rows(I).Cells("ColSeq").Value = True
    Next
  End Sub

  Private Sub frmLookupOrderNo_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' KeyPreview lets the form's KeyPress see Enter and Escape even when the grid has focus.
    Me.KeyPreview = True
    Call LanguageRM.Set_Language(Me)
    Call ShowSalesOrder()
  End Sub

  Private Sub frmLookupOrderNo_New_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    If Asc(e.KeyChar) = Keys.Enter Then
      Call btnSelect_Click(Me, System.EventArgs.Empty)
    ElseIf Asc(e.KeyChar) = Keys.Escape Then
      Call btnCancel_Click(Me, System.EventArgs.Empty)
    End If
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
  End Sub

  Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
    Dim I, Count As Integer
    Dim strDocNo, strChar As String
    Count = 0
    Lp_DocNo = ""
    _DocNo = ""
    ' Each pass builds both outputs: Lp_DocNo gets every ticked number wrapped by CSQ plus a
    ' trailing comma, and _DocNo a plain comma list.
    For I = 0 To dgvLookUp.Rows.Count - 1
      strDocNo = ""
      If CBool(dgvLookUp.Rows(I).Cells("ColSeq").Value) Then
        Count += 1
        strDocNo = dgvLookUp.Rows(I).Cells("ColDocNo").Value.ToString
        Lp_DocNo += CSQ(strDocNo) & ","
      End If
      If Not CBool(dgvLookUp.Rows(I).Cells("ColSeq").Value) Then
        IsFlag = True
        strChar = ""
      Else
        strChar = ","
      End If
      ' The comma is added only before ticked rows after the first. With A ticked, B unticked and
      ' C ticked, A gives "A", B adds nothing, and C adds ",C", giving "A,C".
      If Count = 1 Then
        _DocNo += strDocNo
      Else
        _DocNo += strChar & strDocNo
      End If
    Next
    ' This drops the trailing comma; with nothing ticked, Lp_DocNo stays empty.
    If Lp_DocNo <> "" Then
      Lp_DocNo = Lp_DocNo.Substring(0, Lp_DocNo.Length - 1)
    End If
    ' "ALL" replaces only DocNo, so Lp_DocNo still holds the full quoted list.
    If chkbAll.Checked = True Then
      _DocNo = "ALL"
    End If
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
  End Sub

  Private Sub dgvLookUp_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLookUp.CellMouseClick
    Dim I As Integer
    ' A click on the header row (index -1) is ignored.
    If e.RowIndex <> -1 Then
      I = e.RowIndex
      IsAll = False
      If dgvLookUp.Rows(e.RowIndex).Cells(0).Value = True Then
        dgvLookUp.Rows(I).Cells("ColSeq").Value = False
      Else
        dgvLookUp.Rows(I).Cells("ColSeq").Value = True
      End If

      ' After the toggle, any unticked row clears the All checkbox, and only a fully ticked grid
      ' sets it.
      For I = 0 To dgvLookUp.Rows.Count - 1
        If Not dgvLookUp.Rows(I).Cells("ColSeq").Value = True Then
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


  Private Sub chkbAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbAll.Click
    Dim I As Integer
    ' The checkbox's new state is copied to every row's tick.
    If chkbAll.Checked Then
      For I = 0 To dgvLookUp.Rows.Count - 1
        dgvLookUp.Rows(I).Cells("ColSeq").Value = True
      Next
    Else
      For I = 0 To dgvLookUp.Rows.Count - 1
        dgvLookUp.Rows(I).Cells("ColSeq").Value = False
      Next
    End If
  End Sub
End Class
