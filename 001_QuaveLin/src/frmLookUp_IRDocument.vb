''' <summary>
''' Lists IR documents for one sales number within a date range and hands the chosen document number
''' back to the caller. The caller passes the sales number to the constructor. Load sets both date
''' pickers to today, and the grid stays empty until Refresh runs ShowPODocList, which fills the
''' shared DataSet through TransacObj and binds its "OrderHeader" table. Select or a double-click
''' stores the first selected row's colDocNo in DocumentNo and closes with DialogResult.OK, while
''' Cancel closes without touching it.
''' </summary>
Public Class frmLookUp_IRDocument
    Private _DocumentNo As String = ""
    Private _TransacType As String = ""
    Private _Approved As Boolean = False
    Private SelectedSalesNo As String = ""

    Friend ReadOnly Property DocumentNo() As String
        Get
            DocumentNo = _DocumentNo
        End Get
    End Property

    Friend WriteOnly Property TransacType() As String
        Set(ByVal Value As String)
            _TransacType = Value
        End Set
    End Property

    Friend WriteOnly Property Approved() As Boolean
        Set(ByVal Value As Boolean)
            _Approved = Value
        End Set
    End Property

    Private TransacObj As New Transac
    Private PoObj As New PurchaseOrder
    Private dsData As New DataSet
    Private xCol0 As DataColumn
    Private xCol1 As DataColumn
    Private xCol2 As DataColumn
    Private xCol3 As DataColumn
    Private xCol4 As DataColumn
    Private xCol As DataColumn
    Private xStatusCol As DataColumn

    Public Sub New(ByVal iSalesNo As String)
        MyBase.New()
        '
        ' Required for Windows Form Designer support.
        '
        InitializeComponent()

        SelectedSalesNo = iSalesNo
    End Sub

    Private Sub frmLookUp_IRDocument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call Set_Language(Me)
        DTPFromDate.Value = Now()
        DTPToDate.Value = Now()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ShowPODocList()

        ' Both bounds come from the pickers, which Load sets to today, so a Refresh before any
        ' change uses today for both dates.
        Dim FromDate As String = CV.StringDateEN(DTPFromDate.Value)
        Dim ToDate As String = CV.StringDateEN(DTPToDate.Value)

        dgDocument.AutoGenerateColumns = False

        Try

            ' dsData is a single field reused on every Refresh, and the grid is rebound to its
            ' "OrderHeader" table each time.
            Call TransacObj.Lookup_Document_IR(dsData, FromDate, ToDate, SelectedSalesNo)
            dgDocument.DataSource = dsData.Tables("OrderHeader")


        Catch Exp As Exception
            MessageBox.Show(Exp.Message, "Show_DocumentList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        Try
            ' The reset happens first, so with no row selected the dialog still returns OK but
            ' DocumentNo is an empty string.
            _DocumentNo = ""


            If dgDocument.SelectedRows.Count > 0 Then

                ' Only the first selected row counts, and its cell value is implicitly converted
                ' to String. A value that cannot convert throws, and the catch shows a message and
                ' leaves the dialog open.
                _DocumentNo = dgDocument.SelectedRows(0).Cells("colDocNo").Value 'DocNo


            End If

            ' On a modal form, setting DialogResult closes it and returns OK to ShowDialog.
            Me.DialogResult = DialogResult.OK


        Catch Exp As Exception
            MessageBox.Show(Exp.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub LookupGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDocument.DoubleClick
        ' A double-click anywhere on the grid takes the same path as pressing Select.
        btnSelect_Click(Me, System.EventArgs.Empty)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub Button_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Refresh.Click
        Call ShowPODocList()
    End Sub

    Private Sub dgDocument_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDocument.CellContentClick


    End Sub
End Class
