' Lookup dialog that lists order documents for a chosen date range and the sales number given at
' construction, and lets the user tick several of them. The grid stays empty until Refresh loads
' it into the "OrderHeader" table of dsData. Select joins the ticked order numbers into one
' comma-separated string. It then closes with OK, and the caller reads that string through
' DocumentNo.
Imports System.Data.SqlClient

Public Class frmLookUp_OBDocument
    Private TransacObj As New Transac
    Private PoObj As New PurchaseOrder
    Private dsData As New DataSet
    ''' <summary>
    ''' Result handed back through DocumentNo; it is rebuilt on each Select click and is empty when
    ''' nothing was ticked.
    ''' </summary>
    Private _DocumentNo As String = ""
    Private _TransacType As String = ""
    Private _Approved As Boolean = False
    ''' <summary>
    ''' Set only by the constructor and passed unchanged to the lookup as its sales filter.
    ''' </summary>
    Private SelectedSalesNo As String = ""
    Private xCol0, xCol1, xCol2, xCol3, xCol4, xCol As DataColumn
    Private xStatusCol As DataColumn

    Friend ReadOnly Property DocumentNo() As String
        Get
            Return _DocumentNo
        End Get
    End Property

    Friend WriteOnly Property TransacType() As String
        Set(ByVal value As String)
            _TransacType = value
        End Set
    End Property

    Friend WriteOnly Property Approved() As Boolean
        Set(ByVal value As Boolean)
            _Approved = value
        End Set
    End Property

    Public Sub New(ByVal iSalesNo As String)
        Me.InitializeComponent()
        SelectedSalesNo = iSalesNo
    End Sub

    Private Sub frmLookUp_OBDocument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        '//Labelling
        Call LanguageRM.Set_Language(Me)
        ' Both pickers start on the current date, so the first Refresh covers a single day until
        ' the user widens the range.
        DTPFromDate.Value = Now
        DTPToDate.Value = Now
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowPODocList()
        Dim FromDate As String = CV.StringDateEN(Me.DTPFromDate.Value)
        Dim ToDate As String = CV.StringDateEN(Me.DTPToDate.Value)
        ' Only the designer-defined columns are shown, so colSelect and colOrderNo must exist
        ' there and bind to the table's fields.
        dgDocument.AutoGenerateColumns = False
        Try
            ' On failure the message box appears and the grid keeps whatever source it had before.
            TransacObj.Lookup_Document_OB_For_IR(dsData, FromDate, ToDate, SelectedSalesNo)

            dgDocument.DataSource = dsData.Tables("OrderHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_DocumentList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim DocumentNo As String = ""
        Try
            ' Cleared first so pressing Select twice does not append the same numbers again.
            _DocumentNo = ""

            For Each dgRow As DataGridViewRow In dgDocument.Rows
                If dgRow.Cells("colSelect").Value = True Then
                    DocumentNo = CSQ(CStr(dgRow.Cells("colOrderNo").Value))
                    ' With rows A01 and A03 ticked this builds "A01,A03,", and the trailing comma
                    ' is cut below to give "A01,A03".
                    _DocumentNo += DocumentNo & ","
                End If
            Next dgRow
            If _DocumentNo.Length > 0 Then
                _DocumentNo = _DocumentNo.Substring(0, _DocumentNo.Length - 1)
            End If
            ' Setting DialogResult closes the modal form and returns OK even when no row was
            ' ticked.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LookupGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnSelect_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub dgDocument_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgDocument.CellMouseClick
        ' A click on the column header row gives index -1 and must not toggle anything.
        If e.RowIndex = -1 Then Exit Sub
        Dim iRow As Int32 = e.RowIndex
        '//Reset Value Of ALL Checked Button (Checkbox)
        isAll = False
        '//a. Check Value Of Selection Column
        '//b. Reverse The Logical Value
        '//c. Save To The Grid
        If CV.Boolean(dgDocument.Rows(e.RowIndex).Cells(0).Value) = True Then
            ' Any click in the row's cells flips the tick, so the user need not hit the checkbox
            ' itself.
            dgDocument.Rows(iRow).Cells("colSelect").Value = False
        Else
            dgDocument.Rows(iRow).Cells("colSelect").Value = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing without setting DialogResult makes a modal caller see Cancel.
        Me.Close()
    End Sub

    Private Sub Button_Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Refresh.Click
        Call ShowPODocList()
    End Sub

    Private Sub chkbAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbAll.CheckedChanged
        If chkbAll.Checked = True Then
            ' Ticking or unticking the header box overwrites every row's tick, including ones
            ' toggled by hand.
            For r As Integer = 0 To dgDocument.Rows.Count - 1
                dgDocument.Rows(r).Cells("ColSelect").Value = True
            Next
        Else
            For r As Integer = 0 To dgDocument.Rows.Count - 1
                dgDocument.Rows(r).Cells("ColSelect").Value = False
            Next
        End If
    End Sub

    Private Sub dgDocument_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDocument.CellContentClick

    End Sub
End Class
