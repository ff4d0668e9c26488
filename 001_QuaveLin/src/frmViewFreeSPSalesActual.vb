' Shows one salesperson's actual sales against a promotion target in a read-only grid. The caller
' sets PromTargetCode and SalesNo before the form loads. On load, the header labels are filled
' from those two values, then the target's actual sales rows are fetched into dsActual, numbered,
' given a display quantity and bound to the grid. Each step reports its own errors in a message
' box and leaves the form open.
Imports System.Windows.Forms
Public Class frmViewFreeSPSalesActual
    Private _promtargetcode As String = ""
    Private _salesno As String = ""
    Private PromTargetObj As New FreeSPTarget
    Private SalesObj As New Sales
    Private dsActual As New DataSet

#Region "Property"
    ''' <summary>
    ''' Must be set before the form is shown, because Load reads it once and nothing refreshes the
    ''' view afterwards.
    ''' </summary>
    Friend WriteOnly Property PromTargetCode() As String
        Set(ByVal value As String)
            _promtargetcode = value
        End Set
    End Property

    Friend WriteOnly Property SalesNo() As String
        Set(ByVal value As String)
            _salesno = value
        End Set
    End Property
#End Region

#Region "ClassProcedure"
    Private Sub frmViewSalesActual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        Show_PromotionTarget()
        Show_SalesActual()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_PromotionTarget()
        Try
            lblTargetCode.Text = _promtargetcode
            lblTargetDesc.Text = PromTargetObj.Get_TargetDesc(_promtargetcode)
            lblSalesNo.Text = _salesno
            lblSalesName.Text = SalesObj.GetSalesName(_salesno)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_PromotionTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_SalesActual()
        Dim i As Int16
        Dim Qty As String
        Dim dr As DataRow
        Try
            Call PromTargetObj.Select_TargetSales_Actual(dsActual, _promtargetcode, _salesno)
            i = 0
            Qty = ""
            ' SeqNo numbers rows in table order, so the third row gets 3. QtyDisplay takes the
            ' text built from that row's item code and actual quantity.
            For Each dr In dsActual.Tables("PromTargetSales").Rows
                i = i + 1
                dr("SeqNo") = i
                Call LANRERO.Show_StringQty(Qty, CV.String(dr("ItemCode")), CV.Integer(dr("ActualQty")))
                dr("QtyDisplay") = Qty
            Next
            ' Binding comes after the loop, so the grid shows the filled SeqNo and QtyDisplay
            ' values from the start.
            dgSalesActual.DataSource = dsActual.Tables("PromTargetSales").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesActual", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

#End Region

    Private Sub dgSalesActual_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSalesActual.CellContentClick

    End Sub
End Class
