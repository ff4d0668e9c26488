' Shows one purchase order read-only: the constructor stores the order number, and the Load
' handler fills the form from it through DisplayDataPO. DisplayDataPO reads the header first and
' stops if none is found. Otherwise it fills the labels, resolves the supplier and warehouse names
' through Show_Supplier and Show_Warehouse, then loads the detail rows into dgvPO. SummaryPO
' recomputes the footer totals from the grid cells instead of from the header.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Imports GemBox.Spreadsheet

Public Class frmPO_View

    Dim SupplierObj As New Supplier
    Dim TransacObj As New Transac
    Dim VanObj As New Van
    Dim ProdObj As New Product

    Dim StkBO As New StockBO
    Dim UnitBO_Obj As New UnitBO
    Dim PoObj As New PurchaseOrder

    ''' <summary>
    ''' Set only by the constructor and read once by the Load handler, so the order shown cannot
    ''' change after the form is built.
    ''' </summary>
    Dim PONo As String = ""

    Public Sub New(ByVal _PONo As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PONo = _PONo

    End Sub

   
    ''' <summary>
    ''' DisplayDataPO catches its own exceptions and its early exit also returns normally, so the
    ''' cursor is always reset to default.
    ''' </summary>
    Private Sub frmPO_View_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Call LanguageRM.Set_Language(Me)

        DisplayDataPO(PONo)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the header labels and the line grid for one order. Any exception past the header check
    ''' is caught and shown in an error message, leaving whatever was filled so far.
    ''' </summary>
    Private Function DisplayDataPO(ByVal PONo As String) As Boolean
        Dim PoDs As New DataSet

        Try


            Dim Ds As New DataSet

            Ds = PoObj.GetPOHeaderByPoNo(PONo)

            ' Only the first header row is used; an empty result shows a message and leaves the
            ' grid empty.
            If Ds.Tables(0).Rows.Count > 0 Then

                With Ds.Tables(0).Rows(0)

                    lblDocNo.Text = .Item("PONo")
                    dtDocDate.Value = DataModule.RevertDateFormat(.Item("PODate"))
                    lblDocStatus.Text = ShowPODocStatusDesc(.Item("DocStatus"))
                    
                    txtSupplier.Text = .Item("SuppCode")
                    txtWarehouse.Text = .Item("VanNo")
                    ' Names are looked up from the codes just written to the text boxes. Each
                    ' lookup reports its own errors, so a failed name lookup does not stop the
                    ' rest of the load.
                    Show_Supplier(txtSupplier.Text)
                    Show_Warehouse(txtWarehouse.Text)
                    txtNote.Text = CV.String(.Item("Note"))

                    ' Formatted with a thousands separator and two decimals, so 1234.5 shows as
                    ' "1,234.50".
                    lblSubTotal.Text = CV.Double(.Item("TotalBeforeDisc")).ToString("#,##0.00")
                    ' The bill discount shown is the percentage amount plus the baht amount; 50
                    ' and 20 display as "70.00".
                    lblTotalBillDiscount.Text = (CV.Double(.Item("DiscPerAmt")) + CV.Double(.Item("DiscBaht"))).ToString("#,##0.00")
                    lblBeforeVatTotal.Text = CV.Double(.Item("AmountTotal")).ToString("#,##0.00")
                    lblVatTotal.Text = CV.Double(.Item("VatTotal")).ToString("#,##0.00")
                    lblNetTotal.Text = CV.Double(.Item("NetTotal")).ToString("#,##0.00")


                End With

            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot open the document."), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Function
            End If


            Dim Ds_Detail As New DataSet
            Ds_Detail = PoObj.GetPODetailByDocNo(PONo)

            Dim i As Short
            Dim GetQty As Integer
            Dim GetNetAmount As Double
            Dim GetReceivedQty As Integer

            For i = 0 To Ds_Detail.Tables(0).Rows.Count - 1

                ' Qty is divided by UnitFactor to get the count in the line's own unit: 24 with
                ' factor 12 gives 2. CInt rounds halves to even, so 30/12 = 2.5 gives 2. A zero
                ' factor raises an exception that the Catch reports, leaving the rows already
                ' added.
                GetQty = CInt(Ds_Detail.Tables(0).Rows(i).Item("Qty") / Ds_Detail.Tables(0).Rows(i).Item("UnitFactor"))
                ' Line gross is net plus VAT: 100 + 7 gives 107.
                GetNetAmount = CDbl(Ds_Detail.Tables(0).Rows(i).Item("NetAmount") + Ds_Detail.Tables(0).Rows(i).Item("VatAmount"))

                GetReceivedQty = CInt(Ds_Detail.Tables(0).Rows(i).Item("ReceivedQty") / Ds_Detail.Tables(0).Rows(i).Item("UnitFactor"))

                With dgvPO

                    ' Rows(i) is the row just added only because the grid is empty before this
                    ' loop.
                    .Rows.Add()
                    .Rows(i).Cells(0).Value = i + 1

                    .Rows(i).Cells(1).Value = Ds_Detail.Tables(0).Rows(i).Item("ItemCode")
                    .Rows(i).Cells(2).Value = Ds_Detail.Tables(0).Rows(i).Item("ItemDesc")
                    .Rows(i).Cells(3).Value = CV.Boolean(Ds_Detail.Tables(0).Rows(i).Item("IsFree"))
                    .Rows(i).Cells(4).Value = GetQty '.........................Quantity
                    .Rows(i).Cells(5).Value = GetReceivedQty '.........................Received
                    ' Pending is ordered minus received in the same unit: 5 ordered and 3 received
                    ' leaves 2.
                    .Rows(i).Cells(6).Value = GetQty - GetReceivedQty '.........................Pending
                    .Rows(i).Cells(7).Value = Ds_Detail.Tables(0).Rows(i).Item("UnitCode")
                    .Rows(i).Cells(8).Value = Ds_Detail.Tables(0).Rows(i).Item("UnitFactor")
                    .Rows(i).Cells(9).Value = Ds_Detail.Tables(0).Rows(i).Item("UnitName")
                    .Rows(i).Cells(10).Value = Ds_Detail.Tables(0).Rows(i).Item("Price")

                    .Rows(i).Cells(12).Value = Ds_Detail.Tables(0).Rows(i).Item("DiscountPer1")
                    .Rows(i).Cells(13).Value = Ds_Detail.Tables(0).Rows(i).Item("DiscountPer2")
                    .Rows(i).Cells(14).Value = Ds_Detail.Tables(0).Rows(i).Item("DiscountPer3")
                    .Rows(i).Cells(15).Value = Ds_Detail.Tables(0).Rows(i).Item("Price")
                    .Rows(i).Cells(16).Value = Ds_Detail.Tables(0).Rows(i).Item("DiscountBaht")

                    ' These money cells hold strings formatted to two decimals, while cell 19
                    ' keeps the raw value.
                    .Rows(i).Cells(17).Value = CV.StringMoney(CDbl(Ds_Detail.Tables(0).Rows(i).Item("Amount")), 2)
                    .Rows(i).Cells(18).Value = CV.StringMoney(CDbl(Ds_Detail.Tables(0).Rows(i).Item("Discount")), 2)
                    .Rows(i).Cells(19).Value = Ds_Detail.Tables(0).Rows(i).Item("AmtAfterDisc")

                    .Rows(i).Cells(20).Value = CV.StringMoney(CDbl(Ds_Detail.Tables(0).Rows(i).Item("NetAmount")), 2)
                    .Rows(i).Cells(21).Value = CV.StringMoney(CDbl(Ds_Detail.Tables(0).Rows(i).Item("VatAmount")), 2)
                    .Rows(i).Cells(22).Value = CV.StringMoney(GetNetAmount, 2)

                End With

            Next

        Catch ex As Exception
            ' Any failure past the header check ends up here, and the form keeps whatever was
            ' filled before it.
            MessageBox.Show(ex.Message, "DisplayDataPO", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Fills the supplier name label and shows any lookup error in its own message box.
    ''' </summary>
    Private Sub Show_Supplier(ByVal iSuppCode As String)
        Try
            lblSupplierDesc.Text = SupplierObj.Get_SupplierName(iSuppCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Fills the warehouse name label the same way, with its own error message.
    ''' </summary>
    Private Sub Show_Warehouse(ByVal iWhCode As String)
        Try
            lblWarehouse.Text = VanObj.Get_WarehouseName(iWhCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub SummaryPO()
        Try
            Dim TotalNetAmount As Double
            Dim TotalVatAmount As Double
            Dim TotalChildAmount As Double

            Dim i As Integer

            With dgvPO

                For i = 0 To .Rows.Count - 1
                    ' The cells hold both strings and raw values, and += on these Object values
                    ' converts each one to a number as it adds.
                    TotalChildAmount += .Rows(i).Cells(19).Value '....................Amount After discount
                    TotalVatAmount += .Rows(i).Cells(20).Value
                    TotalNetAmount += .Rows(i).Cells(21).Value

                Next

                lblBeforeVatTotal.Text = CV.StringMoney(TotalChildAmount, 2)
                lblVatTotal.Text = CV.StringMoney(TotalVatAmount, 2)
                ' The net label is the sum of the two running totals, not the third total.
                lblNetTotal.Text = CV.StringMoney(TotalChildAmount + TotalVatAmount, 2)

            End With
        Catch ex As Exception

        End Try
    End Sub

  
End Class
