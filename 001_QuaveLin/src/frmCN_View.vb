' Shows one credit-note (refund) document read-only and lets the user finish or cancel it. The
' constructor stores the order number, and Load passes it to DisplayRequestProduct, which fills
' the header labels and the detail grid. Load then reads the first letter of the status label that
' this fill produced to decide which action button appears. While loading the header,
' Show_SalesInfo hands back a branch code through a ByRef argument, and that code picks the
' warehouse, so the salesman lookup must run before the warehouse is shown. Each button handler
' changes the status through UpdateDocStatus_CN and hides its own button when the change succeeds.
Imports C1.Win.C1FlexGrid
Public Class frmCN_View
    Dim TransacObj As New Transac
    Dim VanObj As New Van
    Dim SalesObj As New Sales
    Dim CustObj As New Customer
    ''' <summary>
    ''' Holds the salesman record most recently fetched by Show_SalesInfo.
    ''' </summary>
    Dim rSales As Sales.SalesType
    ''' <summary>
    ''' Set only by the constructor, and used in Load as the criteria for reading the document.
    ''' </summary>
    Dim OrderNo As String = ""
    Sub New(ByVal _OrderNo As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        OrderNo = _OrderNo

    End Sub
    Private Sub frmCN_View_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call LanguageRM.Set_Language(Me)

        DisplayRequestProduct(OrderNo)

        ' Only the first letter of the displayed status description matters here. F and C hide
        ' both actions, and any other letter leaves the designer's default visibility.
        Select Case lblDocStatus.Text.ToString.ToUpper.Substring(0, 1)
            Case "F"
                Button_Cancel.Visible = False
                Button_Finish.Visible = False
            Case "C"
                Button_Cancel.Visible = False
                Button_Finish.Visible = False
            Case "P"
                ' For a P document the two actions exclude each other: once goods have been
                ' returned only Finish is offered, otherwise only Cancel.
                If TransacObj.Has_CN_Returned(lblDocNo.Text) = True Then
                    Button_Finish.Visible = True
                    Button_Cancel.Visible = False
                Else
                    Button_Finish.Visible = False
                    Button_Cancel.Visible = True
                End If
        End Select

        Cursor.Current = Cursors.Default
    End Sub
#Region " Show Data Function "
    ' This function is used for Initialize all sales info detail.
    ' It will take sales code as input & show the relation data on controls.
    Private Function Show_SalesInfo(ByVal iSalesNo As String, ByVal iShowMSG As Boolean, ByRef iBranchCode As String) As Boolean
        ' The branch code goes back to the caller through iBranchCode. When the salesman is not
        ' found, the fields and the branch code are cleared, so the warehouse lookup later gets an
        ' empty branch. The function returns True whenever no exception occurs, whether or not a
        ' record was found.
        Try
            rSales = SalesObj.Get_Sales(iSalesNo)
            With rSales
                If .IsRecord = True Then
                    txtSalesNo.Text = .SalesNo
                    lblSalesDesc.Text = .SalesName
                    iBranchCode = .BranchCode
                Else
                    txtSalesNo.Text = ""
                    lblSalesDesc.Text = ""
                    iBranchCode = ""

                    If iShowMSG = True Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Salesman Code"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function Show_CustomerInfo(ByVal iCustNo As String) As Boolean
        Dim dsCust As New DataSet
        Dim drCust As DataRow

        ' Only the first customer row is used and shown as "number-name". When no rows come back,
        ' the label keeps its previous text.
        Try
            dsCust = CustObj.GetCustomerByCustNo(iCustNo)

            If dsCust.Tables(0).Rows.Count > 0 Then
                drCust = dsCust.Tables(0).Rows(0)

                lblCustNo.Text = CV.String(drCust("CustNO")) & "-" & CV.String(drCust("CustName"))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_CustomerInfo")
        End Try
    End Function
    Private Sub Show_Warehouse(ByVal iWhCode As String)
        ' Any lookup error is reported in a message box and the label is left as it was.
        Try
            lblWarehouse.Text = VanObj.Get_WarehouseName(iWhCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region " Request Detail Function "
    Private Function DisplayRequestProduct(ByVal iCriteria As String) As Boolean
        Dim dSet As New DataSet
        Dim dSetB As New DataSet
        Dim drHead, drDetail As DataRow
        Dim n As Short
        Dim QtyX, UnitFacX As Integer
        Dim BrCode As String = ""
        Cursor.Current = Cursors.WaitCursor

        ' Header and detail are loaded in separate inner Try blocks, so a failure reading the
        ' header does not stop the detail lines from loading. The function returns True only when
        ' a header row was found.
        Try
            Try ' Header
                dSet = TransacObj.Get_PreCN_Header(iCriteria)

                If dSet.Tables("Header").Rows.Count > 0 Then
                    drHead = dSet.Tables("Header").Rows(0)

                    ' The date control is set only when RefundDate is non-empty, otherwise it
                    ' keeps its current value.
                    If CV.String(drHead("RefundDate")) <> "" Then dtDocDate.Value = DataModule.RevertDateFormat(dSet.Tables("Header").Rows(0).Item("RefundDate"))
                    lblDocNo.Text = drHead("RefundNo")
                    lblDocStatus.Text = DataModule.ShowDocStatusDesc(drHead("RefundStatus"))

                    txtSalesNo.Text = drHead("SalesNo")
                    Show_SalesInfo(txtSalesNo.Text, True, BrCode)

                    Show_CustomerInfo(drHead("CustNo"))

                    ' The warehouse comes from the salesman's branch, not from the document
                    ' header.
                    txtWarehouse.Text = VanObj.Get_WarehouseCode_ByBranch(BrCode)
                    lblWarehouse.Text = VanObj.Get_WarehouseName(txtWarehouse.Text)

                    lblSubTotal.Text = CV.Double(drHead("TotalAmount")).ToString("#,##0.00")
                    ' The bill discount is the sum of both discount fields, for example DiscPerAmt
                    ' 50 plus DiscBaht 20 shows as 70.00.
                    lblBillDisc.Text = (CV.Double(drHead("DiscPerAmt")) + CV.Double(drHead("DiscBaht"))).ToString("#,##0.00")
                    lblNetTotal.Text = CV.Double(drHead("NetTotal")).ToString("#,##0.00")

                    ' Net pay shows the same NetTotal value as the net total label.
                    lblNetPay.Text = CV.Double(drHead("NetTotal")).ToString("#,##0.00")

                    DisplayRequestProduct = True
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "DisplayRequestProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Try ' Detail
                dSetB = TransacObj.Get_CN_DetailByDocNo_View_ALL(iCriteria)
                ' Removes every row between the fixed header row 0 and the last row. With 5 rows
                ' this removes 3 rows starting at row 1, leaving 2.
                DetailGrid.Rows.RemoveRange(1, DetailGrid.Rows.Count - 2)
                Dim LineCount As Integer = 1
                With DetailGrid
                    For Each drDetail In dSetB.Tables("Detail").Rows
                        ' Inserting at Count-1 places each new line just above the preserved last
                        ' row, so lines keep their data order.
                        n = .Rows.Count - 1

                        .Rows.Insert(n)

                        ' RefundQty is in stock units, and the Ref columns keep that raw quantity
                        ' and its unit.
                        QtyX = CV.Integer(drDetail("RefundQty"))

                        .Item(n, "ColSeq") = LineCount
                        .Item(n, "ColItemCode") = drDetail("ItemCode")
                        .Item(n, "ColDescription") = drDetail("ItemDesc")
                        ' Dividing converts stock units into sale units, for example 24 with
                        ' UnitFactor 12 gives 2. VB's / operator gives a Double, so fractional
                        ' results are kept.
                        .Item(n, "ColQty") = QtyX / drDetail("UnitFactor")
                        .Item(n, "ColStockQty") = QtyX
                        .Item(n, "ColUnitName") = drDetail("UnitName")
                        .Item(n, "ColUnitCode") = drDetail("UnitCode")
                        .Item(n, "ColUnitFactor") = drDetail("UnitFactor")
                        .Item(n, "ColRefQty") = QtyX
                        .Item(n, "ColRefUnitCode") = drDetail("UnitCode")
                        .Item(n, "ColRefUnitFactor") = drDetail("UnitFactor")
                        .Item(n, "ColPrice") = CV.Double(drDetail("Price"))
                        .Item(n, "ColAmount") = drDetail("Amount")
                        .Item(n, "ColNetAmount") = CV.Double(drDetail("NetAmount"))
                        .Item(n, "ColInvoiceNo") = CV.String(drDetail("RefInvNo"))
                        .Item(n, "ColOB_Seq") = CV.String(drDetail("Seq"))

                        .Item(n, "ColDeliverQty") = QtyX / drDetail("UnitFactor")

                        LineCount += 1
                        ' Lets the form repaint while many lines are being added.
                        Application.DoEvents()
                    Next
                End With
            Catch ex As Exception
                ' VB error 91 (object variable not set) is silenced, so a missing detail table or
                ' null value simply stops the fill without a message.
                If Err.Number <> 91 Then
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DisplayRequestProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.WaitCursor
        End Try
    End Function
#End Region

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        ' Both actions need a document number, because the status update is keyed on it.
        If lblDocNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "RefDocNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            lblDocNo.Focus()
            Exit Sub
        End If

        Try
            ' Ask to cancel this document.
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to cancel the document ?") & vbCrLf & mFunction.CSQ(lblDocNo.Text), "Cancel Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub

            ' Check if the almost document has been returned ?
            If TransacObj.Has_CN_Returned(lblDocNo.Text) = True Then
                ' The returned check is repeated at click time, because returns may have been
                ' recorded after the form chose which buttons to show.
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot cancel the document."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' Cancel refund return document.
            If TransacObj.UpdateDocStatus_CN(lblDocNo.Text, "C", "P") > 0 Then
                ' Updates the label locally instead of reloading the document.
                lblDocStatus.Text = DataModule.ShowDocStatusDesc("C"c)
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("This document has been successfully canceled."), "Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Button_Cancel.Visible = False
            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot cancel the document."), "Result", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cancel", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Button_Finish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Finish.Click
        If lblDocNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "RefDocNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            lblDocNo.Focus()
            Exit Sub
        End If

        Try
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to finish the document ?") & vbCrLf & mFunction.CSQ(lblDocNo.Text), "Finish Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
            ' Unlike Cancel, Finish does not check for returned goods before updating the status.
            If TransacObj.UpdateDocStatus_CN(lblDocNo.Text, "F", "P") > 0 Then
                lblDocStatus.Text = DataModule.ShowDocStatusDesc("F"c)
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("This document has been successfully finished."), "Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' Only the Finish button is hidden after success, and the Cancel button's
                ' visibility is left unchanged.
                Button_Finish.Visible = False
            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot finish the document."), "Result", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Finish", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
