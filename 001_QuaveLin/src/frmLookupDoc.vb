''' <summary>
''' Reference document lookup, written from its callers (transfer to van, transfer between vans,
''' invoice and invoice from order booking, credit note) and the document lookups beside it. The
''' kind given to New chooses the documents: none for the vans' open requests (ReqHeader, 'N'),
''' "OB" and "ORDERBOOKING_35" for the pending order bookings (OrderHeader, 'P'), "CN" for the
''' pending refunds (RefundHeader, 'P') and the invoices a credit note may return (CN_Invoice).
''' What is typed in the search box narrows the list by document or sales number; the chosen
''' number is handed back in DocNo.
''' </summary>
Public Class frmLookupDoc
    Private _kind As String = ""
    Private _docno As String = ""
    Private _cn_invoice As Boolean = False
    Private DocObj As New RefDocument
    Private dsDoc As New DataSet

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal iKind As String)
        MyBase.New()
        InitializeComponent()
        _kind = iKind
    End Sub

    ''' <summary>
    ''' Empty until a row is chosen; read it only after DialogResult.OK.
    ''' </summary>
    Friend ReadOnly Property DocNo() As String
        Get
            Return _docno
        End Get
    End Property

    ''' <summary>
    ''' True when the chosen "CN" reference is an invoice rather than a refund document.
    ''' </summary>
    Friend ReadOnly Property CN_Invoice() As Boolean
        Get
            Return _cn_invoice
        End Get
    End Property

    Private Sub frmLookupDoc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Show_Document()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Document()
        Try
            DocObj.Lookup_RefDocument(dsDoc, _kind)
            dgDocument.AutoGenerateColumns = False
            dgDocument.DataSource = dsDoc.Tables("RefDocument").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Try
            Dim Word As String = txtSearch.Text.Trim.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
            If Word = "" Then
                dsDoc.Tables("RefDocument").DefaultView.RowFilter = ""
            Else
                dsDoc.Tables("RefDocument").DefaultView.RowFilter = "DocNo LIKE '%" & Word & "%' OR SalesNo LIKE '%" & Word & "%'"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "txtSearch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgDocument_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDocument.DoubleClick
        btnSelect.PerformClick()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            With dgDocument
                If .RowCount > 0 AndAlso .CurrentRow IsNot Nothing Then
                    Dim Row As DataRowView = CType(.CurrentRow.DataBoundItem, DataRowView)
                    _docno = CV.String(Row("DocNo"))
                    _cn_invoice = (CV.String(Row("IsInvoice")) = "1")
                Else
                    ' With an empty list the dialog stays open.
                    _docno = ""
                    Exit Sub
                End If
            End With
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSelect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The reference documents of each kind, in one table "RefDocument" with the columns DocNo,
    ''' DateDisplay, SalesNo, Refer and IsInvoice.
    ''' </summary>
    Private Class RefDocument
        Inherits Database

        Friend Function Lookup_RefDocument(ByRef dsData As DataSet, ByVal iKind As String) As DataSet
            Try
                Select Case iKind
                    Case "OB", "ORDERBOOKING_35"
                        sSqlCmdText = " SELECT OrderNo AS DocNo, " & Date_Display("OrderDate") & " AS DateDisplay, SalesNo, CustNo AS Refer, '0' AS IsInvoice" & _
                                      " FROM OrderHeader WHERE OrderStatus = ? ORDER BY OrderDate, OrderNo"
                        ODBC_Command.Parameters.Clear()
                        ODBC_Command.Parameters.AddWithValue("@OrderStatus", "P")
                    Case "CN"
                        sSqlCmdText = " SELECT RefundNo AS DocNo, " & Date_Display("RefundDate") & " AS DateDisplay, SalesNo, CustNo AS Refer, '0' AS IsInvoice" & _
                                      " FROM RefundHeader WHERE RefundStatus = ?" & _
                                      " UNION ALL" & _
                                      " SELECT DocNo, " & Date_Display("DocDate") & " AS DateDisplay, SalesNo, CustNo AS Refer, '1' AS IsInvoice" & _
                                      " FROM Transac_Header WHERE TransacType = ? AND UpdateStk = 1 AND Flag1 = ?" & _
                                      " ORDER BY DocNo"
                        ODBC_Command.Parameters.Clear()
                        ODBC_Command.Parameters.AddWithValue("@RefundStatus", "P")
                        ODBC_Command.Parameters.AddWithValue("@TransacType", "3")
                        ODBC_Command.Parameters.AddWithValue("@Flag1", "PC")
                    Case Else
                        sSqlCmdText = " SELECT ReqNo AS DocNo, " & Date_Display("ReqDate") & " AS DateDisplay, SalesNo, VanNo AS Refer, '0' AS IsInvoice" & _
                                      " FROM ReqHeader WHERE ReqStatus = ? ORDER BY ReqDate, ReqNo"
                        ODBC_Command.Parameters.Clear()
                        ODBC_Command.Parameters.AddWithValue("@ReqStatus", "N")
                End Select
                Fill_DataSet(dsData, "RefDocument")
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Lookup_RefDocument", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ODBC_Command.Parameters.Clear()
            End Try
            Return dsData
        End Function

        ''' <summary>
        ''' A yyyy/mm/dd text column shown as dd/mm/yyyy, as the other lookups show dates.
        ''' </summary>
        Private Function Date_Display(ByVal iColumn As String) As String
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    Return "concat(substring(" & iColumn & ",9,2) ,'/' , substring(" & iColumn & ",6,2) ,'/', substring(" & iColumn & ",1,4))"
                Case Else
                    Return "CONVERT(VARCHAR(10), CAST(" & iColumn & " AS DATETIME), 103)"
            End Select
        End Function
    End Class
End Class
