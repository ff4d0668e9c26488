' Shows one order-booking document for viewing and lets the user finish or cancel it. The
' constructor stores the order number. Load passes that number to DisplayRequestProduct, which
' fills the header labels and the detail grid, and then uses the status and delivery state to
' choose which action button to show. DisplayRequestProduct calls Show_SalesInfo to get the
' salesman's branch code, and that code leads to the warehouse code and name. Both button handlers
' use lblDocNo, which the header load filled, as the document key, and call
' TransacObj.UpdateDocStatus_OB to change the status.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Public Class frmOB_View

    ''' <summary>
    ''' Gives access to the order-booking header and detail, the delivery check and the status
    ''' update used throughout the form.
    ''' </summary>
    Private TransacObj As New Transac
    Private VanObj As New Van
    Private SalesObj As New Sales
    Private CustObj As New Customer
    ''' <summary>
    ''' Holds the salesman record that Show_SalesInfo loaded last; it is replaced on every call.
    ''' </summary>
    Private rSales As Sales.SalesType
    ''' <summary>
    ''' Holds the document key passed to the constructor, which Load uses as the lookup value for
    ''' DisplayRequestProduct.
    ''' </summary>
    Private OrderNo As String = ""
    ''' <summary>
    ''' Stores the order number only; nothing is loaded until the form's Load event runs.
    ''' </summary>
    Public Sub New(ByVal _OrderNo As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        OrderNo = _OrderNo
    End Sub
    Private Sub frmOB_View_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait cursor stays on while the document loads, and it is set back to Default at the
        ' end of this handler.
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        Call DisplayRequestProduct(OrderNo)

        ' The choice depends only on the first character of the upper-cased status description
        ' that DisplayRequestProduct wrote. Any letter other than F, C or P leaves the buttons as
        ' the designer set them.
        Select Case lblDocStatus.Text.ToUpper.Substring(0, 1)
            Case "F" 'Finished
                Button_Cancel.Visible = False
                Button_Finish.Visible = False
            Case "C" 'Cancel
                Button_Cancel.Visible = False
                Button_Finish.Visible = False
            ' For a pending document, the delivery state decides the action: a document with
            ' deliveries can be finished but not cancelled, and one with no deliveries can be
            ' cancelled but not finished.
            Case "P" 'Pending
                'เอกสารที่ยังไม่ครบกำหนด จะไม่สามารถ Finish เอกสารได้
                'เอกสารที่ยังไม่ครบกำหนด จะสามารถ Cancel เอกสารได้
                If TransacObj.Has_OB_Delivered(lblDocNo.Text) = True Then
                    Button_Finish.Visible = True
                    Button_Cancel.Visible = False
                Else
                    Button_Finish.Visible = False
                    Button_Cancel.Visible = True
                End If
        End Select

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns True whenever no exception occurs, even if the salesman is not found; after a caught
    ''' exception the function ends without setting a result, so it returns False. The branch code
    ''' goes back to the caller through iBranchCode, which is blank when the salesman is not found.
    ''' </summary>
    Private Function Show_SalesInfo(ByVal iSalesNo As String, ByVal iShowMSG As Boolean, ByRef iBranchCode As String) As Boolean
        Try
            rSales = SalesObj.Get_Sales(iSalesNo)
            With rSales
                ' A found record fills the salesman code and name. A missing one clears both
                ' fields and the branch code, and shows an alert only when iShowMSG is True.
                If .IsRecord = True Then
                    txtSalesNo.Text = .SalesNo
                    lblSalesDesc.Text = .SalesName
                    iBranchCode = .BranchCode
                Else
                    txtSalesNo.Text = "" : lblSalesDesc.Text = ""
                    iBranchCode = ""
                    If iShowMSG = True Then
                        Call MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Salesman Code"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Show_SalesInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' When the lookup returns at least one row, writes the first row as "CustNO-CustName" into
    ''' lblCustNo. With no rows the label keeps its earlier text.
    ''' </summary>
    Private Function Show_CustomerInfo(ByVal iCustNo As String) As Boolean
        Dim dsCustomer As New DataSet
        Try
            dsCustomer = CustObj.GetCustomerByCustNo(iCustNo)
            If dsCustomer.Tables(0).Rows.Count > 0 Then
                With dsCustomer.Tables(0).Rows(0)
                    lblCustNo.Text = CV.String(.Item("CustNO")) + "-" + CV.String(.Item("CustName"))
                End With
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_CustomerInfo")
        End Try
    End Function
    Private Sub Show_Warehouse(ByVal iWhCode As String)
        Try
            lblWarehouse.Text = VanObj.Get_WarehouseName(iWhCode)
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Show_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Works in two stages, each with its own Try, so an error in the header stage is reported but
    ''' the detail grid is still filled. Returns True only when a header row was found.
    ''' </summary>
    Private Function DisplayRequestProduct(ByVal iCriteria As String) As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim dsHead As New DataSet
            Dim dsDetail As New DataSet
            Dim drHead, drDetail As DataRow
            Dim lrow As Short
            Dim whCode As String = ""
            Try
                ' Looks up the header in the OBHeader table; only the first row is used.
                dsHead = TransacObj.Get_OB_Header(iCriteria)
                If dsHead.Tables("OBHeader").Rows.Count > 0 Then
                    drHead = dsHead.Tables("OBHeader").Rows(0)
                    ' The date picker is set only when OrderDate is not blank, so a blank date
                    ' leaves the picker's existing value.
                    If CV.String(drHead("OrderDate")) <> "" Then
                        dtDocDate.Value = DataModule.RevertDateFormat(drHead("OrderDate"))
                    End If
                    lblDocNo.Text = drHead.Item("OrderNo")
                    lblDocStatus.Text = DataModule.ShowDocStatusDesc(drHead.Item("OrderStatus"))
                    txtSalesNo.Text = drHead.Item("SalesNo")
                    lbShipDate.Text = DataModule.FormatDateToDDMMYY(drHead.Item("ShipDate"))
                    txtShipTo.Text = CV.String(drHead.Item("ShipAddr"))
                    txtNote.Text = CV.String(drHead.Item("Note"))
                    ' Passing True shows an alert if the salesman code is not valid. whCode
                    ' receives the salesman's branch code, or blank, and is used below as the
                    ' branch.
                    Call Show_SalesInfo(txtSalesNo.Text, True, whCode)
                    Call Show_CustomerInfo(drHead.Item("CustNo"))
                    ' The warehouse is derived in two steps: from the branch code to a warehouse
                    ' code, then from that code to its name.
                    txtWarehouse.Text = VanObj.Get_WarehouseCode_ByBranch(whCode)
                    lblWarehouse.Text = VanObj.Get_WarehouseName(txtWarehouse.Text)

                    lblSubTotal.Text = CV.Double(drHead.Item("TotalBeforeDisc")).ToString("#,##0.00")
                    ' The bill discount shown is the sum of four header fields. For example,
                    ' DiscPerAmt 10, DiscBaht 5, TotalCoupon 0 and TotalUseDisc 2.5 give 17.50.
                    lblBillDisc.Text = (CV.Double(drHead.Item("DiscPerAmt")) + CV.Double(drHead.Item("DiscBaht")) + CV.Double(drHead.Item("TotalCoupon")) + CV.Double(drHead.Item("TotalUseDisc"))).ToString("#,##0.00")
                    lblCustDiscount.Text = CV.Double(drHead.Item("CustDisc")).ToString("#,##0.00")
                    lblNetTotal.Text = CV.Double(drHead.Item("NetTotal")).ToString("#,##0.00")
                    ' Net pay shows the same NetTotal value as the net total label.
                    lblNetPay.Text = CV.Double(drHead.Item("NetTotal")).ToString("#,##0.00")

                    DisplayRequestProduct = True
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "DisplayRequestProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Dim FreeBy As String = ""
            Dim PromType As String = ""
            '=======เก็บข้อมูล Detail======================================
            If True Then
                Try
                    ' Detail rows are read from the OBDetail table, using the same criteria as the
                    ' header.
                    dsDetail = TransacObj.Get_OB_DetailByDocNo_View_ALL(iCriteria)

                    'Rebind Grid
                    DetailGrid.Rows.RemoveRange(1, DetailGrid.Rows.Count - 2)
                    Dim seq As Integer = 1
                    With DetailGrid
                        For Each drDetail In dsDetail.Tables("OBDetail").Rows
                            ' The RemoveRange call above keeps row 0 and the last grid row. Each
                            ' detail is inserted just above that last row, so grid rows follow the
                            ' source order.
                            lrow = .Rows.Count - 1
                            .Rows.Insert(lrow)

                            Dim iOrderQty As Integer = CV.Integer(drDetail("OrderQty"))
                            ' TransferQty is read as Double and converted to Integer on
                            ' assignment, so a fractional quantity is rounded.
                            Dim iTransferQty As Integer = CV.Double(drDetail("TransferQty"))
                            ' RemainQty and iQty hold the same undelivered base quantity. For
                            ' example, 24 ordered minus 6 transferred gives 18.
                            Dim RemainQty As Integer = iOrderQty - iTransferQty
                            Dim iQty As Integer = iOrderQty - iTransferQty
                            .Item(lrow, "ColSeq") = seq
                            .Item(lrow, "ColItemCode") = drDetail("ItemCode")
                            .Item(lrow, "ColDescription") = drDetail("ItemDesc")

                            ' ColQty is the undelivered quantity in the line's unit, and
                            ' ColStockQty is the same quantity in base units. For example, 18 with
                            ' UnitFactor 12 gives 1.5 and 18.
                            .Item(lrow, "ColQty") = (iOrderQty - iTransferQty) / drDetail("UnitFactor")
                            .Item(lrow, "ColStockQty") = (iOrderQty - iTransferQty)

                            .Item(lrow, "ColUnitName") = drDetail("UnitName")
                            .Item(lrow, "ColUnitCode") = drDetail("UnitCode")
                            .Item(lrow, "ColUnitFactor") = drDetail("UnitFactor")
                            ' The Ref columns keep the full ordered quantity and the original
                            ' unit, so the grid records both what was ordered and what is still
                            ' pending.
                            .Item(lrow, "ColRefQty") = iOrderQty
                            .Item(lrow, "ColRefUnitCode") = drDetail("UnitCode")
                            .Item(lrow, "ColRefUnitFactor") = drDetail("UnitFactor")
                            .Item(lrow, "ColCost") = CV.Double(drDetail("Cost"))
                            .Item(lrow, "ColPrice") = CV.Double(drDetail("Price"))
                            ' Money columns are scaled to the undelivered share of the line by
                            ' dividing by the ordered quantity and multiplying by the remaining
                            ' quantity. For example, Amount 240 with 24 ordered and 18 remaining
                            ' gives 180.
                            .Item(lrow, "ColAmount") = (drDetail("Amount") / iOrderQty) * iQty
                            .Item(lrow, "ColItemDisc") = CV.Double(drDetail("ItemDisc")) / iOrderQty * iQty
                            .Item(lrow, "ColAvgGroupDisc") = CV.Double(drDetail("AvgGroupDisc")) / iOrderQty * iQty
                            .Item(lrow, "ColFreeItemDisc") = CV.Double(drDetail("FreeItemDisc")) / iOrderQty * iQty
                            .Item(lrow, "ColFreeAvgGroupDisc") = CV.Double(drDetail("FreeAvgGroupDisc")) / iOrderQty * iQty
                            .Item(lrow, "ColAvgDiscComboSet") = CV.Double(drDetail("AvgDiscComboSet")) / iOrderQty * iQty
                            .Item(lrow, "ColNetAmount") = CV.Double(drDetail("NetAmount")) / iOrderQty * iQty
                            ' Discount level values are copied without scaling; only amounts are
                            ' scaled to the remaining quantity.
                            .Item(lrow, "ColDiscLevel1") = CV.Double(drDetail("DiscLevel1"))
                            .Item(lrow, "ColDiscLevel2") = CV.Double(drDetail("DiscLevel2"))
                            .Item(lrow, "ColDiscLevel3") = CV.Double(drDetail("DiscLevel3"))
                            .Item(lrow, "ColItemDiscPerAmt") = CV.Double(drDetail("ItemDiscPerAmt")) / iOrderQty * iQty
                            .Item(lrow, "ColItemDiscBaht") = CV.Double(drDetail("ItemDiscBaht")) / iOrderQty * iQty
                            .Item(lrow, "ColGroupDiscLevel1") = CV.Double(drDetail("GroupDiscLevel1"))
                            .Item(lrow, "ColGroupDiscLevel2") = CV.Double(drDetail("GroupDiscLevel2"))
                            .Item(lrow, "ColGroupDiscLevel3") = CV.Double(drDetail("GroupDiscLevel3"))
                            .Item(lrow, "ColGroupDiscPerAmt") = CV.Double(drDetail("GroupDiscPerAmt")) / iOrderQty * iQty
                            .Item(lrow, "ColGroupDiscBaht") = CV.Double(drDetail("GroupDiscBaht")) / iOrderQty * iQty
                            .Item(lrow, "ColAvgCustDisc") = CV.Double(drDetail("AvgCustDisc")) / iOrderQty * iQty
                            .Item(lrow, "ColAvgShopTypeDisc") = CV.Double(drDetail("AvgShopTypeDisc")) / iOrderQty * iQty
                            .Item(lrow, "ColAvgDiscPer") = CV.Double(drDetail("AvgDiscPer")) / iOrderQty * iQty
                            .Item(lrow, "ColAvgDiscBaht") = CV.Double(drDetail("AvgDiscBaht")) / iOrderQty * iQty
                            .Item(lrow, "ColVatAmount") = CV.Double(drDetail("VatAmount")) / iOrderQty * iQty
                            .Item(lrow, "ColFreeDiscLevel1") = CV.Double(drDetail("FreeDiscLevel1"))
                            .Item(lrow, "ColFreeDiscLevel2") = CV.Double(drDetail("FreeDiscLevel2"))
                            .Item(lrow, "ColFreeDiscLevel3") = CV.Double(drDetail("FreeDiscLevel3"))

                            .Item(lrow, "ColFreeItemDiscPerAmt") = CV.Double(drDetail("FreeItemDiscPerAmt")) / iOrderQty * iQty
                            .Item(lrow, "ColFreeItemDiscBaht") = CV.Double(drDetail("FreeItemDiscBaht")) / iOrderQty * iQty

                            .Item(lrow, "ColFreeGroupDiscLevel1") = CV.Double(drDetail("FreeGroupDiscLevel1"))
                            .Item(lrow, "ColFreeGroupDiscLevel2") = CV.Double(drDetail("FreeGroupDiscLevel2"))
                            .Item(lrow, "ColFreeGroupDiscLevel3") = CV.Double(drDetail("FreeGroupDiscLevel3"))
                            .Item(lrow, "ColFreeGroupDiscPerAmt") = CV.Double(drDetail("FreeGroupDiscPerAmt")) / iOrderQty * iQty
                            .Item(lrow, "ColFreeGroupDiscBaht") = CV.Double(drDetail("FreeGroupDiscBaht")) / iOrderQty * iQty

                            .Item(lrow, "ColFreeBy") = CV.String(drDetail("FreeBy"))

                            .Item(lrow, "ColItemPoint") = CV.String(drDetail("ItemPoint"))
                            .Item(lrow, "ColGroupPoint") = CV.String(drDetail("GroupPoint"))

                            .Item(lrow, "ColFlagFree") = CV.String(drDetail("FlagFree"))
                            .Item(lrow, "ColFreeByPromType") = CV.String(drDetail("FreeByPromType"))
                            .Item(lrow, "ColFreeByPromNo") = CV.String(drDetail("FreeByPromNo"))
                            .Item(lrow, "ColFreeByPromCode") = CV.String(drDetail("FreeByPromCode"))
                            .Item(lrow, "ColFreeByStepNo") = CV.String(drDetail("FreeByStepNo"))
                            .Item(lrow, "ColGLAccount") = CV.String(drDetail("GLAccount"))
                            .Item(lrow, "ColOrderType") = CV.String(drDetail("OrderType"))

                            .Item(lrow, "ColPointByPromType") = CV.String(drDetail("PointByPromType"))
                            .Item(lrow, "ColPointByPromNo") = CV.String(drDetail("PointByPromNo"))
                            .Item(lrow, "ColPointByPromCode") = CV.String(drDetail("PointByPromCode"))

                            .Item(lrow, "ColAvgDiscCoupon") = CV.String(drDetail("AvgDiscCoupon"))

                            .Item(lrow, "ColOB_Seq") = CV.String(drDetail("Seq"))
                            ' IsFree decides how the promotion columns are filled. In both
                            ' branches ColFreeByPromNoX ends up holding FreeByPromType.
                            Dim iChkIsFree As Short = CV.Bit(drDetail("IsFree"))
                            If iChkIsFree = 1 Then
                                If CV.String(drDetail("FreeByPromNo")) = "" Then
                                    PromType = CV.String(drDetail("FlagFree"))
                                Else
                                    PromType = CV.String(drDetail("FlagFree"))
                                End If
                                ' A free line never shows a promotion reference in
                                ' ColPLNoByPromotion.
                                FreeBy = ""
                                PromType = CV.String(drDetail("FreeByPromType"))

                            Else
                                ' On a line that is not free, FreeBy is kept only when it starts
                                ' with PPL or PRQ, and then only the part after the first '|' is
                                ' shown. For example, "PPL|A|B" gives "A". Any other prefix gives
                                ' a blank.
                                FreeBy = CV.String(drDetail("FreeBy"))
                                If FreeBy.StartsWith("PPL") Then
                                    FreeBy = FreeBy.Split("|"c)(1)
                                ElseIf FreeBy.StartsWith("PRQ") Then
                                    FreeBy = FreeBy.Split("|"c)(1)
                                Else
                                    FreeBy = ""
                                End If
                                PromType = CV.String(drDetail("FreeByPromType"))
                            End If

                            .Item(lrow, "ColIsFree") = iChkIsFree
                            .Item(lrow, "ColPLNoByPromotion") = FreeBy
                            .Item(lrow, "ColFreeByPromNoX") = PromType
                            ' Booked, delivered and pending quantities are shown as the base
                            ' quantity divided by UnitFactor, followed by the unit name. For
                            ' example, 24 ordered with factor 12 gives "2" and the unit name.
                            .Item(lrow, "ColBookedQty") = (iOrderQty / drDetail("UnitFactor")) & " " & drDetail("UnitName")
                            .Item(lrow, "ColDeliveredQty") = (iTransferQty / drDetail("UnitFactor")) & " " & drDetail("UnitName")
                            .Item(lrow, "ColPendingQty") = (RemainQty / drDetail("UnitFactor")) & " " & drDetail("UnitName")

                            seq += 1
                            ' Processes pending window messages between rows so the form keeps
                            ' responding while a long detail list loads.
                            Application.DoEvents()
                        Next
                    End With 'With DetailGrid

                Catch ex As Exception
                    ' VB error 91 (object reference not set) is ignored without a message, for
                    ' example when the detail result has no OBDetail table. All other errors are
                    ' shown.
                    If Err.Number <> 91 Then
                        MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DisplayRequestProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.WaitCursor
        End Try
    End Function
    ''' <summary>
    ''' Checks that a document number is present, asks for confirmation, checks the delivery state
    ''' again, and only then changes the status to cancelled.
    ''' </summary>
    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click

        If lblDocNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "RefDocNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            lblDocNo.Focus()
            Exit Sub
        End If
        Try
            ' Answering No ends the handler without changes. The document number is passed through
            ' mFunction.CSQ before it is shown in the question.
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to cancel the document ?") + vbNewLine + mFunction.CSQ(lblDocNo.Text), "Cancel Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub

            ' Delivery is checked again at click time, so a delivery recorded after the form
            ' loaded blocks the cancellation.
            If TransacObj.Has_OB_Delivered(lblDocNo.Text) = True Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot cancel the document."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' The label and button change only when UpdateDocStatus_OB returns True; a False
            ' result leaves the screen as it was and shows a warning.
            If TransacObj.UpdateDocStatus_OB(lblDocNo.Text, "C", "P") = True Then

                ' The status text is rebuilt from the same description function used at load, so
                ' its first letter matches what the Load logic expects.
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

    ''' <summary>
    ''' Follows the same steps as Cancel but sets status F and does not check deliveries again. The
    ''' button is visible only when the pending document already had deliveries at load.
    ''' </summary>
    Private Sub Button_Finish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Finish.Click

        If lblDocNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "RefDocNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            lblDocNo.Focus()
            Exit Sub
        End If
        Try
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to finish the document ?") + vbNewLine + mFunction.CSQ(lblDocNo.Text), "Finish Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub

            ' Passes "F" as the new status together with "P", in the same argument order the
            ' Cancel handler uses.
            If TransacObj.UpdateDocStatus_OB(lblDocNo.Text, "F", "P") = True Then

                lblDocStatus.Text = DataModule.ShowDocStatusDesc("F"c)
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("This document has been successfully finished."), "Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Button_Finish.Visible = False
            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot finish the document."), "Result", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Finish", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
