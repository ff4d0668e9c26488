''' <summary>
''' Rebuilds each customer's purchase totals for four promotion types (PUI, PUG, POI, POG) and turns
''' them into accumulated discounts, points and free items. Generate_Accumulate_by_Customer opens
''' one transaction on a shared Accumulate object and calls Delete_Purchase. Then, for each
''' customer, it loads the four promotion headers, runs Create_Purchase for every header and
''' afterwards PUI, PUG, POI and POG, which read back the purchase rows just written. PUI and PUG
''' price discounts through Promotion_StepDiscount and free goods through Promotion_StepFree, while
''' POI and POG price points through Promotion_StepPoint; the item types work per item code and the
''' group types per promotion group. The helpers report through the shared Result flag and stop
''' early when the shared cancel flag is set, and a False from Delete_Purchase or any helper, or an
''' exception, leaves the transaction uncommitted so it is rolled back.
''' </summary>
Public Class AccumulateBO
    ''' <summary>
    ''' Cancellation request shared by every run. Create_Purchase, PUI, PUG, POI and POG check it
    ''' once per processed row or group and return False when it is True, which makes the caller
    ''' leave its loop without committing. Only UserCancel changes it, so a caller must set it back
    ''' to False before starting another run.
    ''' </summary>
    Private Shared _user_cancel As Boolean = False
    ''' <summary>
    ''' Status flag shared by all methods. Each step writes its outcome here and the helpers return
    ''' its current value, so a helper's return value is the last assignment made before it returns,
    ''' including one made inside a nested call such as Promotion_StepFree.
    ''' </summary>
    Private Shared Result As Boolean = False

    ''' <summary>
    ''' Write-only entry point for the cancel request. Because the running loops call
    ''' Application.DoEvents, the UI can process this setter mid-run, and the loops see the new
    ''' value at their next cancel check.
    ''' </summary>
    Friend Shared WriteOnly Property UserCancel() As Boolean
        Set(ByVal Value As Boolean)
            _user_cancel = Value
        End Set
    End Property

    ''' <summary>
    ''' Outcome returned by the second Generate_Accumulate_by_Customer overload. Success and
    ''' SuccessText ("Success" or "Fail") summarize the run, and ErrorText carries the exception
    ''' message when one was caught.
    ''' </summary>
    Public Structure ResultInfo
        Friend EndName As String
        Friend Success As Boolean
        Friend SuccessText As String
        Friend ErrorText As String
    End Structure

    ''' <summary>
    ''' Runs the whole rebuild for all customers in one transaction and reports progress on the
    ''' given bar; errors are shown in a message box instead of being returned to the caller.
    ''' </summary>
    Friend Shared Function Generate_Accumulate_by_Customer(ByRef progress As System.Windows.Forms.ProgressBar) As ResultInfo
        Dim AccumulateObj As New Accumulate

        Dim dsCustomer As DataSet
        Dim xCustNo As String


        Dim r_PUI_Header As Promotion.PromotionHeader
        Dim r_PUG_Header As Promotion.PromotionHeader
        Dim r_POI_Header As Promotion.PromotionHeader
        Dim r_POG_Header As Promotion.PromotionHeader

        Dim PromotionObj As New Promotion

        xCustNo = ""

        ' One transaction spans the delete and every customer, so a failing customer undoes the
        ' work of all customers processed before it.
        AccumulateObj.BEGIN_TRANS()
        Try

            'Delete Purchase --
            Result = AccumulateObj.Delete_Purchase
            ' Leaving the function here skips COMMIT_TRANS, so the Finally block below finds the
            ' transaction still open and rolls it back; the same holds for every Exit Function
            ' inside the customer loop.
            If Not Result Then Exit Function
            ' The run pauses 500 ms once here and five times per customer below, about 2.5 s per
            ' customer in all, which sets a floor on how long a long customer list takes.
            System.Threading.Thread.Sleep(500)

            'Purchase + Point        
            dsCustomer = New DataSet
            ' Fills a "Customer" table whose row count becomes the progress bar maximum; an empty
            ' table gives a maximum of 0, and the loop does nothing before the commit.
            AccumulateObj.Select_Customer_by_Promotion_for_Purchase(dsCustomer)

            ' Select Customer ===================================================
            progress.Maximum = dsCustomer.Tables("Customer").Rows.Count
            progress.Value = 0
            For Each rowCustomer As DataRow In dsCustomer.Tables("Customer").Rows

                xCustNo = CV.String(rowCustomer("CustNo"))

                ' One header per promotion type for this customer; the same four headers feed
                ' Create_Purchase and then the matching discount or point step.
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(r_PUI_Header, "PUI", xCustNo)
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(r_PUG_Header, "PUG", xCustNo)
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(r_POI_Header, "POI", xCustNo)
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(r_POG_Header, "POG", xCustNo)

                System.Threading.Thread.Sleep(500)
                ' All four purchase rebuilds run before any pricing step, because PUI, PUG, POI
                ' and POG read this customer's purchase rows back through Select_Purchase or
                ' Get_Purchase.
                Result = Create_Purchase(AccumulateObj, xCustNo, r_PUI_Header)
                If Not Result Then Exit Function
                Result = Create_Purchase(AccumulateObj, xCustNo, r_PUG_Header)
                If Not Result Then Exit Function
                Result = Create_Purchase(AccumulateObj, xCustNo, r_POI_Header)
                If Not Result Then Exit Function
                Result = Create_Purchase(AccumulateObj, xCustNo, r_POG_Header)
                If Not Result Then Exit Function


                System.Threading.Thread.Sleep(500)
                ' Discount types (PUI, PUG) run first, then point types (POI, POG). A False
                ' result, whether from cancellation, a failed save or a caught exception, abandons
                ' the run.
                Result = PUI(AccumulateObj, xCustNo, r_PUI_Header)
                If Not Result Then Exit Function

                System.Threading.Thread.Sleep(500)
                Result = PUG(AccumulateObj, xCustNo, r_PUG_Header)
                If Not Result Then Exit Function

                System.Threading.Thread.Sleep(500)
                Result = POI(AccumulateObj, xCustNo, r_POI_Header)
                If Not Result Then Exit Function

                System.Threading.Thread.Sleep(500)
                Result = POG(AccumulateObj, xCustNo, r_POG_Header)
                If Not Result Then Exit Function

                ' Advances by one per finished customer to match the Maximum set from the row
                ' count; DoEvents lets the form repaint and process a cancel request between
                ' customers.
                progress.Value += 1
                Application.DoEvents()
            Next

            ' Reached only when every checked step returned True. The commit closes the
            ' transaction, so the Finally check does nothing.
            AccumulateObj.COMMIT_TRANS()

        Catch ex As Exception
            ' Exceptions not caught inside the helpers land here; the transaction is rolled back
            ' before the message is shown.
            AccumulateObj.ROLLBACK_TRANS()

            MessageBox.Show(ex.Message, "Generate_Accumulate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Handles the early Exit Function paths, which leave the transaction open; after a
            ' commit or the Catch rollback, Exist_Transaction is not expected to be set.
            If AccumulateObj.Exist_Transaction Then AccumulateObj.ROLLBACK_TRANS()
        End Try

    End Function

    ''' <summary>
    ''' Same run as the first overload, but it also shows the current phase and customer on the
    ''' label and reports the outcome through result_info, which it fills by reference and also
    ''' returns.
    ''' </summary>
    Friend Shared Function Generate_Accumulate_by_Customer(ByRef result_info As ResultInfo, ByRef progress As System.Windows.Forms.ProgressBar, ByRef labelwork As System.Windows.Forms.Label) As ResultInfo
        Dim AccumulateObj As New Accumulate

        Dim dsCustomer As DataSet
        Dim xCustNo As String


        Dim r_PUI_Header As Promotion.PromotionHeader
        Dim r_PUG_Header As Promotion.PromotionHeader
        Dim r_POI_Header As Promotion.PromotionHeader
        Dim r_POG_Header As Promotion.PromotionHeader

        Dim PromotionObj As New Promotion

        xCustNo = ""

        AccumulateObj.BEGIN_TRANS()
        Try
            ' Each label change is followed by a 500 ms sleep on the UI thread. The form only
            ' processes paint messages when DoEvents runs at the end of a customer, so a text may
            ' not be visible before then.
            labelwork.Text = "Prepare data..."
            System.Threading.Thread.Sleep(500)

            'Delete Purchase --
            labelwork.Text = "DELETE FROM purchase data..."
            System.Threading.Thread.Sleep(500)
            Result = AccumulateObj.Delete_Purchase
            ' Exit Try jumps past the commit and the success fields straight to Finally, which
            ' rolls back and marks the result as failed; ErrorText keeps whatever value the caller
            ' passed in.
            If Not Result Then Exit Try

            'Purchase + Point        
            labelwork.Text = "Create purchase data..."
            System.Threading.Thread.Sleep(500)
            dsCustomer = New DataSet
            AccumulateObj.Select_Customer_by_Promotion_for_Purchase(dsCustomer)

            ' Select Customer ===================================================
            progress.Maximum = dsCustomer.Tables("Customer").Rows.Count
            progress.Value = 0
            For Each rowCustomer As DataRow In dsCustomer.Tables("Customer").Rows

                xCustNo = CV.String(rowCustomer("CustNo"))

                Result = PromotionObj.Get_Promotion_Header_by_CustProm(r_PUI_Header, "PUI", xCustNo)
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(r_PUG_Header, "PUG", xCustNo)
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(r_POI_Header, "POI", xCustNo)
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(r_POG_Header, "POG", xCustNo)

                labelwork.Text = "Create purchase data...  " & xCustNo
                System.Threading.Thread.Sleep(500)
                Result = Create_Purchase(AccumulateObj, xCustNo, r_PUI_Header)
                If Not Result Then Exit Try
                Result = Create_Purchase(AccumulateObj, xCustNo, r_PUG_Header)
                If Not Result Then Exit Try
                Result = Create_Purchase(AccumulateObj, xCustNo, r_POI_Header)
                If Not Result Then Exit Try
                Result = Create_Purchase(AccumulateObj, xCustNo, r_POG_Header)
                If Not Result Then Exit Try

                System.Threading.Thread.Sleep(500)
                Result = PUI(AccumulateObj, xCustNo, r_PUI_Header)
                If Not Result Then Exit Try

                System.Threading.Thread.Sleep(500)
                Result = PUG(AccumulateObj, xCustNo, r_PUG_Header)
                If Not Result Then Exit Try

                System.Threading.Thread.Sleep(500)
                Result = POI(AccumulateObj, xCustNo, r_POI_Header)
                If Not Result Then Exit Try

                System.Threading.Thread.Sleep(500)
                Result = POG(AccumulateObj, xCustNo, r_POG_Header)
                If Not Result Then Exit Try

                progress.Value += 1
                Application.DoEvents()
            Next

            ' Runs only after the last customer: the commit closes the transaction, and the result
            ' is marked successful with an empty ErrorText.
            AccumulateObj.COMMIT_TRANS()
            result_info.Success = True
            result_info.SuccessText = "Success"
            result_info.ErrorText = ""

        Catch ex As Exception
            ' On an exception the transaction is rolled back here, and the message is both stored
            ' in ErrorText and shown to the user.
            AccumulateObj.ROLLBACK_TRANS()
            result_info.Success = False
            result_info.SuccessText = "Fail"
            result_info.ErrorText = ex.Message
            MessageBox.Show(ex.Message, "Generate_Accumulate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Handles the Exit Try paths, where the transaction is still open: it rolls back and
            ' sets Success and SuccessText to failure, but leaves ErrorText untouched.
            If AccumulateObj.Exist_Transaction Then
                AccumulateObj.ROLLBACK_TRANS()
                result_info.Success = False
                result_info.SuccessText = "Fail"
            End If
        End Try

        ' With no exception and no early exit, result_info holds Success True and "Success";
        ' otherwise it holds Success False and "Fail".
        Return result_info

    End Function


    ''' <summary>
    ''' Rebuilds one customer's purchase rows for one promotion header by replaying the customer's
    ''' sale and return transactions item by item. Each transaction row adjusts its item's running
    ''' quantity and amount, and the record is saved after every row. Returns False on a failed
    ''' save, on cancellation or on an exception.
    ''' </summary>
    Friend Shared Function Create_Purchase(ByRef AccumulateObj As Accumulate, ByVal CustNo As String, ByVal rPH As Promotion.PromotionHeader) As Boolean
        Dim dsPurchase As New DataSet
        Dim dsTransac As New DataSet

        Try

            Dim dAmt As Double
            Dim xItemCode As String
            Dim iQty As Integer
            Dim xItemCode_Old As String = ""
            Dim rPURCHASE As New Accumulate.PURCHASE
            Dim xTransacType As String

            dsTransac = New DataSet
            ' PUI and POI read per-item transactions and PUG and POG read group transactions; both
            ' calls receive the header's Alway flag and date window, so the header decides which
            ' transactions are counted.
            Select Case rPH.PromType.ToUpper
                Case "PUI", "POI"
                    'Sum + Summary_Purchase
                    AccumulateObj.Select_Transac_Purchase_I(dsTransac, rPH.PromType, rPH.PromNo, rPH.Alway, rPH.StartDate, rPH.EndDate, CustNo)
                Case "PUG", "POG"
                    'Sum
                    AccumulateObj.Select_Transac_Purchase_G(dsTransac, rPH.PromType, rPH.PromNo, rPH.Alway, rPH.StartDate, rPH.EndDate, CustNo)
            End Select


            ' The record is reloaded only when the item code differs from the previous row, so
            ' consecutive rows of one item add into the same in-memory record.
            For Each rowTr As DataRow In dsTransac.Tables("Transac").Rows

                xItemCode = CV.String(rowTr("ItemCode"))
                xTransacType = CV.String(rowTr("TransacType"))
                iQty = CV.Integer(rowTr("Qty"))
                dAmt = CV.Double(rowTr("Amount"))

                ' A new item starts from a fresh PURCHASE filled by Get_Purchase for this type,
                ' promotion, customer and item; the following rows add to whatever it loads.
                If xItemCode <> xItemCode_Old Then
                    rPURCHASE = New Accumulate.PURCHASE
                    AccumulateObj.Get_Purchase(rPURCHASE, rPH.PromType, rPH.PromNo, CustNo, xItemCode)
                    xItemCode_Old = xItemCode
                End If

                ' Type "3" (sale) rows add and type "4" (return) rows subtract. Starting from
                ' zero, a sale of 5 units for 100 and a return of 1 unit for 20 leave Qty 4 and
                ' Amount 80. Other types change nothing, but the record is still saved.
                Select Case xTransacType
                    Case "3" 'ขาย
                        rPURCHASE.Qty += iQty
                        rPURCHASE.Amount += dAmt
                    Case "4" 'คืน
                        rPURCHASE.Qty -= iQty
                        rPURCHASE.Amount -= dAmt
                End Select

                ' Discount and point fields are cleared because this step only rebuilds quantities
                ' and amounts; PUI, PUG, POI and POG fill these fields afterwards through their
                ' update calls.
                rPURCHASE.ItemDisc = 0
                rPURCHASE.DiscPerAmt = 0
                rPURCHASE.DiscBaht = 0
                rPURCHASE.DiscLevel1 = 0
                rPURCHASE.DiscLevel2 = 0
                rPURCHASE.DiscLevel3 = 0
                rPURCHASE.ItemPoint = 0

                ' IsRecord takes the save outcome, so the next save of the same item within this
                ' loop goes out with IsRecord set to True.
                Result = AccumulateObj.Save_Purchase(rPURCHASE)
                rPURCHASE.IsRecord = Result
                If Not Result Then
                    Result = False
                    Exit Function
                End If
                ' Checked after each saved row, so a cancel takes effect within one transaction
                ' row; the False return makes the caller skip the commit.
                If _user_cancel Then
                    Result = False
                    Exit Function
                End If

                Application.DoEvents()
            Next


            ' Reached after every transaction row was saved, including when the Transac table has
            ' no rows.
            Result = True
        Catch ex As Exception
            Result = False
            ' Exceptions are caught here instead of reaching the caller's Catch, so the caller
            ' only sees False and rolls back through its Finally block.
            MessageBox.Show(ex.Message, "Create_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result

    End Function


    ''' <summary>
    ''' Computes item-level discounts for one customer under a PUI header. Each purchased item that
    ''' has a promotion item and reaches a step gets its discount breakdown written back and its
    ''' free goods recorded. The discounts of all such items are summed into one accumulated
    ''' discount row for the customer.
    ''' </summary>
    Friend Shared Function PUI(ByRef AccumulateObj As Accumulate, ByVal CustNo As String, ByVal rPUIH As Promotion.PromotionHeader) As Boolean
        Dim dsPurchase As DataSet
        Dim PromotionObj As New Promotion

        Try
            Dim xItemCode As String
            Dim iQty As Integer
            Dim dAmt As Single
            Dim rPromItem As New Promotion.PromotionItem
            Dim rPromStep As New Promotion.PromotionStep
            Dim rPromDisc As New Promotion.PromotionDisc
            Dim rPurchase As New Accumulate.PURCHASE
            Dim RecordNo As Integer
            Dim dPromDisc As Single = 0
            Dim rAccumDisc As New Accumulate.AccumulateDiscount
            Dim xTotalAmt As Double = 0

            dsPurchase = New DataSet
            ' Reads, from the "Purchase" table, the purchase rows Create_Purchase just rebuilt for
            ' this promotion and customer.
            AccumulateObj.Select_Purchase(dsPurchase, rPUIH.PromType, rPUIH.PromNo, CustNo)

            ' Select Product in purchase ===================================================
            dPromDisc = 0
            For Each rowSale As DataRow In dsPurchase.Tables("Purchase").Rows
                'Select Qty, Amount

                xItemCode = CV.String(rowSale("ItemCode"))
                iQty = CV.Integer(rowSale("Qty"))
                dAmt = CV.Single(rowSale("Amount"))

                PromotionObj.Get_PromotionItem(rPromItem, rPUIH.PromType, rPUIH.PromNo, xItemCode)
                ' Items with no promotion item record for this promotion are skipped, as are items
                ' whose quantity or amount reaches no step in Get_PromotionStep.
                If rPromItem.IsRecord Then

                    'Calculate Discount (check break by Q or A)
                    PromotionObj.Get_PromotionStep(rPromStep, rPromItem, iQty, dAmt)
                    If rPromStep.IsRecord Then

                        'Promotion
                        rPromDisc = Promotion_StepDiscount(PromotionObj, rPromItem, iQty, dAmt)
                        ' Only items that reach a step add to the totals. For example, two items
                        ' with AllDisc 30 and 12.5 on amounts 600 and 250 give dPromDisc 42.5 and
                        ' xTotalAmt 850.
                        dPromDisc += rPromDisc.AllDisc
                        xTotalAmt += dAmt

                        ' The one PURCHASE structure is reused for every item; its key and
                        ' discount fields are set again before each Update_Purchase_I call.
                        rPurchase.IsRecord = True
                        rPurchase.PromType = rPUIH.PromType
                        rPurchase.PromNo = rPUIH.PromNo
                        rPurchase.CustNo = CustNo
                        rPurchase.ItemCode = xItemCode
                        rPurchase.ItemDisc = rPromDisc.AllDisc
                        rPurchase.DiscPerAmt = rPromDisc.DiscPerAmt
                        rPurchase.DiscBaht = rPromDisc.DiscBaht
                        rPurchase.DiscLevel1 = rPromDisc.DiscLevel1
                        rPurchase.DiscLevel2 = rPromDisc.DiscLevel2
                        rPurchase.DiscLevel3 = rPromDisc.DiscLevel3
                        rPurchase.ItemPoint = 0
                        ' Writes the item's discount breakdown. Promotion_StepFree then records
                        ' free goods for the same quantity and amount, and its return value
                        ' replaces this one in Result.
                        Result = AccumulateObj.Update_Purchase_I(rPurchase)

                        'Free Item
                        Result = Promotion_StepFree(AccumulateObj, rPUIH, rPromItem, CustNo, iQty, dAmt)
                    End If
                End If

                ' Checked once per purchase row; on cancel the function returns False without
                ' writing the accumulated total.
                If _user_cancel Then
                    Result = False
                    Exit Function
                End If
                Application.DoEvents()
            Next

            ' The accumulated row is written only when some discount was earned; with a total of
            ' 0, no discount row is touched for this promotion.
            If dPromDisc > 0 Then
                'get total
                AccumulateObj.Get_AccumulateDiscount(rAccumDisc, rPUIH.PromType, rPUIH.PromNo, CustNo)
                rAccumDisc.TotalAmount = xTotalAmt
                rAccumDisc.DiscAmt = dPromDisc
                ' The balance keeps what was already used: with DiscAmt 42.5 and a stored
                ' UseDiscAmt of 10, the balance becomes 32.5. UseDiscAmt comes from the row
                ' Get_AccumulateDiscount loaded, so it survives the rebuild.
                rAccumDisc.BalanceDiscAmt = rAccumDisc.DiscAmt - rAccumDisc.UseDiscAmt
                ' The usage window and budget codes come from the header's Use* and Budget fields,
                ' not from the purchase window used to select transactions.
                rAccumDisc.Alway = rPUIH.UseAlway
                rAccumDisc.StartDate = rPUIH.UseStartDate
                rAccumDisc.EndDate = rPUIH.UseEndDate
                rAccumDisc.BudgetCode = rPUIH.Budget.BudgetCode
                rAccumDisc.AccountCode = rPUIH.Budget.AccountCode
                rAccumDisc.SubAccountCode = rPUIH.Budget.SubAccountCode
                rAccumDisc.CostCenterCode = rPUIH.Budget.CostCenterCode
                Result = AccumulateObj.Save_AccumulateDiscount(rAccumDisc)
            End If


        Catch ex As Exception
            ' On an error the message is shown and False is returned, which makes the caller
            ' abandon the run and roll back.
            Result = False
            MessageBox.Show(ex.Message, "PUI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Computes group-level discounts for one customer under a PUG header. A promotion group
    ''' qualifies only when its listed items meet their minimum order and enough items with a
    ''' positive amount were bought. The group's summed quantity (or big-unit count) and amount then
    ''' pick a step, the discount breakdown is written to the item purchase rows and free goods are
    ''' recorded. The discounts of all qualifying groups become one accumulated discount row.
    ''' </summary>
    Friend Shared Function PUG(ByRef AccumulateObj As Accumulate, ByVal CustNo As String, ByVal rPUGH As Promotion.PromotionHeader) As Boolean
        Dim dsPromGroup As DataSet

        Dim PromotionObj As New Promotion
        Dim ProductObj As New Product
        Dim rPromItem As New Promotion.PromotionItem
        Dim rPromStep As New Promotion.PromotionStep
        Dim rPromDisc As New Promotion.PromotionDisc
        Dim rBudget As New Promotion.BudgetData

        Try
            dsPromGroup = New DataSet
            ' Fills "PromGroup" with the groups of this promotion; the same DataSet later receives
            ' each group's "PromGroupItem" rows.
            PromotionObj.Select_PromotionGroup(dsPromGroup, rPUGH.PromType, rPUGH.PromNo)

            ' Select Product in Group ===================================================
            Dim dPromDisc As Double = 0
            Dim dBalanceDisc As Single
            Dim dBalanceDiscBaht As Single
            Dim xItemCode_Old As String
            Dim dTotalAmount As Double = 0
            For Each rowGroup As Object In dsPromGroup.Tables("PromGroup").Rows

                ' Per-group settings: MinimumSKU is how many items with a positive amount the
                ' group needs, and BigUnit set to 1 switches counting from units to whole big
                ' units.
                Dim xGroupCode As String = CV.String(rowGroup.Item("PromCode"))
                Dim iGroupMinimumSKU As Integer = CV.Integer(rowGroup.Item("MinimumSKU"))
                Dim cGroupBigUnit As Short = CV.Bit(rowGroup.Item("BigUnit"))
                Dim cGroupEqualPackSize As Short = CV.Bit(rowGroup.Item("EqualPackSize"))
                ' These counters are declared with initial values inside the loop, so they restart
                ' at zero or False for each group.
                Dim nCountGroupItem As Short = 0
                Dim IsMinimumOrder As Boolean = False
                Dim SumBigUnit As Integer = 0
                Dim sumQty As Integer = 0

                Dim sumAmount As Single = 0

                Dim xItemCode As String
                Dim MinimumOrder As Integer
                Dim iQty As Integer
                Dim iBigUnitFactor As Single
                Dim dAmt As Single

                Dim BigUnitQty As Integer
                Try
                    ' Removes the previous group's item rows before the next fill. On the first
                    ' group the table does not exist yet, and the resulting exception is ignored.
                    dsPromGroup.Tables("PromGroupItem").Clear()
                Catch ex As Exception
                End Try

                ' Fills "PromGroupItem" with one row per group item, carrying the customer's
                ' SumQty and SumAmount and the item's MinimumOrder.
                PromotionObj.Select_PromGroupItem_for_Accumulate(dsPromGroup, CustNo, xGroupCode)
                For Each rowGroupItem As Object In dsPromGroup.Tables("PromGroupItem").Rows
                    xItemCode = CV.String(rowGroupItem.Item("ItemCode"))
                    MinimumOrder = CV.Integer(rowGroupItem.Item("MinimumOrder"))
                    iQty = CV.Integer(rowGroupItem.Item("SumQty"))
                    dAmt = CV.Double(rowGroupItem.Item("SumAmount"))


                    ' สินค้าในกลุ่มซื้อมากกว่าหรือเท่า เกณฑ์ขั้นต่ำ
                    If iQty >= MinimumOrder Then
                        ' An item at or above its minimum marks the group as passing so far. The
                        ' first item below its minimum sets the flag back to False and leaves the
                        ' loop, so a group passes only when every item meets its minimum; an empty
                        ' item table leaves the flag False.
                        IsMinimumOrder = True
                        '----------------------------
                        ' Count Group Item
                        '---------------------
                        If dAmt > 0 Then
                            'Count Group Item
                            nCountGroupItem += 1

                            '----------------
                            'Sum Total
                            '-----------------------------
                            If cGroupBigUnit = 1 Then
                                ' In big-unit mode each item contributes whole big units: 30 units
                                ' with a factor of 12 give 30 \ 12 = 2, and the remaining 6 units
                                ' are dropped.
                                iBigUnitFactor = ProductObj.Get_BigUnitFactor(xItemCode)
                                If iBigUnitFactor > 0 Then BigUnitQty = iQty \ iBigUnitFactor
                                SumBigUnit += BigUnitQty
                            End If
                            'Sum
                            sumQty += iQty
                            ' Only items with a positive amount reach these sums, so an item that
                            ' meets its minimum with amount 0 counts neither toward MinimumSKU nor
                            ' toward the totals.
                            sumAmount += dAmt

                        End If
                    Else
                        ' Leaving here skips the remaining items of the group, so the group check
                        ' below fails regardless of the items already counted.
                        IsMinimumOrder = False
                        Exit For
                    End If

                    Application.DoEvents()
                Next

                ' Example: MinimumSKU 2 with items A (qty 12, minimum 6, amount 240) and B (qty 6,
                ' minimum 6, amount 90) passes with count 2, sumQty 18 and sumAmount 330. If B had
                ' qty 5, the loop would stop at B and the group would not qualify.
                If IsMinimumOrder AndAlso nCountGroupItem >= iGroupMinimumSKU Then

                    '-----------------------------
                    ' Check Promotion Step
                    '-------------------------
                    PromotionObj.Get_PromotionItem(rPromItem, rPUGH.PromType, rPUGH.PromNo, xGroupCode)
                    ' The group code is looked up as the item code of a promotion item, so a
                    ' group's step and discount settings live on the promotion item keyed by that
                    ' group code.
                    If rPromItem.IsRecord Then
                        '----------------------------------------
                        ' Check Step --> PromotionStep by GroupCode
                        '----------------------------------------------------
                        If cGroupBigUnit = 1 Then
                            ' Big-unit groups match steps on the big-unit count, other groups on
                            ' the summed quantity; the amount is the group total either way.
                            PromotionObj.Get_PromotionStep_BigUnit(rPromStep, rPromItem, SumBigUnit, sumAmount)
                        Else
                            PromotionObj.Get_PromotionStep(rPromStep, rPromItem, sumQty, sumAmount)
                        End If

                        If rPromStep.IsRecord Then
                            Dim rPromDisc2 As Promotion.PromotionDisc

                            'Calculate Discount (check break by Q or A)
                            If cGroupBigUnit = 1 Then
                                ' The discount is computed on the same measure the step was found
                                ' with, and only qualifying groups add to dPromDisc and
                                ' dTotalAmount.
                                rPromDisc2 = Promotion_StepDiscount(PromotionObj, rPromItem, SumBigUnit, sumAmount)
                                dPromDisc += rPromDisc2.AllDisc
                            Else
                                rPromDisc2 = Promotion_StepDiscount(PromotionObj, rPromItem, sumQty, sumAmount)
                                dPromDisc += rPromDisc2.AllDisc
                            End If

                            'SumAmount
                            dTotalAmount += sumAmount

                            ' Walks every row of the group's item table, including items that did
                            ' not count toward MinimumSKU, and writes the group's result to each
                            ' item's purchase row.
                            For Each rowGroupItem2 As Object In dsPromGroup.Tables("PromGroupItem").Rows
                                xItemCode = CV.String(rowGroupItem2.Item("ItemCode"))

                                Dim ruPurchase As New Accumulate.PURCHASE
                                AccumulateObj.Get_Purchase(ruPurchase, CustNo, rPUGH.PromType, rPUGH.PromNo, xItemCode)
                                If ruPurchase.IsRecord Then
                                    Select Case rPromItem.BreakBy.ToUpper
                                        Case "Q"
                                            Dim iUnitFactor As Single = ProductObj.Get_UnitFactor(ruPurchase.ItemCode, ruPurchase.Qty)
                                            If rPromItem.DiscFor.ToUpper = "P" Then
                                                dBalanceDisc = rPromDisc2.DiscPerAmt / sumAmount * ruPurchase.Amount
                                                dBalanceDiscBaht = 0
                                                If cGroupBigUnit = 1 Then
                                                    dBalanceDisc += (rPromDisc2.DiscBaht / SumBigUnit) * (ruPurchase.Qty \ iUnitFactor)
                                                    dBalanceDiscBaht = (rPromDisc2.DiscBaht / SumBigUnit) * (ruPurchase.Qty \ iUnitFactor)
                                                Else
                                                    dBalanceDisc += (rPromDisc2.DiscBaht / sumQty) * ruPurchase.Qty
                                                    dBalanceDiscBaht = (rPromDisc2.DiscBaht / sumQty) * ruPurchase.Qty
                                                End If

                                            Else
                                                If cGroupBigUnit = 1 Then
                                                    dBalanceDisc = (rPromDisc2.DiscBaht / SumBigUnit) * (ruPurchase.Qty \ iUnitFactor)
                                                    dBalanceDiscBaht = (rPromDisc2.DiscBaht / SumBigUnit) * (ruPurchase.Qty \ iUnitFactor)
                                                Else
                                                    dBalanceDisc = (rPromDisc2.AllDisc / sumQty) * ruPurchase.Qty
                                                    dBalanceDiscBaht = (rPromDisc2.DiscBaht / sumQty) * ruPurchase.Qty
                                                End If
                                                dBalanceDisc += (rPromDisc2.DiscPerAmt / sumAmount) * ruPurchase.Amount
                                            End If
                                        Case "A"
                                            dBalanceDisc = rPromDisc2.AllDisc / sumAmount * ruPurchase.Amount
                                            dBalanceDiscBaht = rPromDisc2.DiscBaht / sumAmount * ruPurchase.Amount
                                    End Select
                                End If

                                ' Each item row of the group is written with rPromDisc2's
                                ' group-level AllDisc, DiscPerAmt, DiscBaht and level percentages,
                                ' with ItemPoint 0.
                                ruPurchase.ItemDisc = rPromDisc2.AllDisc
                                ruPurchase.DiscPerAmt = rPromDisc2.DiscPerAmt
                                ruPurchase.DiscBaht = rPromDisc2.DiscBaht
                                ruPurchase.DiscLevel1 = rPromDisc2.DiscLevel1
                                ruPurchase.DiscLevel2 = rPromDisc2.DiscLevel2
                                ruPurchase.DiscLevel3 = rPromDisc2.DiscLevel3
                                ruPurchase.ItemPoint = 0
                                ' Update_Purchase_G is called for every group item row, whether or
                                ' not Get_Purchase found a record.
                                Result = AccumulateObj.Update_Purchase_G(ruPurchase)

                            Next

                            'Free Item
                            If cGroupBigUnit = 1 Then
                                ' Free goods follow the same measure as the step: big units for
                                ' big-unit groups, the summed quantity otherwise.
                                Result = Promotion_StepFree(AccumulateObj, rPUGH, rPromItem, CustNo, SumBigUnit, sumAmount)
                            Else
                                Result = Promotion_StepFree(AccumulateObj, rPUGH, rPromItem, CustNo, sumQty, sumAmount)
                            End If

                        End If

                    End If
                End If

                ' Checked once per group, after the group's items were processed and saved.
                If _user_cancel Then
                    Result = False
                    Exit Function
                End If
                Application.DoEvents()
            Next

            ' Same accumulated-discount write as in PUI, with dTotalAmount summed over the
            ' qualifying groups; BalanceDiscAmt again subtracts the UseDiscAmt already stored.
            If dPromDisc > 0 Then
                'Update total
                Dim rAccumDisc As New Accumulate.AccumulateDiscount
                AccumulateObj.Get_AccumulateDiscount(rAccumDisc, rPUGH.PromType, rPUGH.PromNo, CustNo)
                rAccumDisc.TotalAmount = dTotalAmount
                rAccumDisc.DiscAmt = dPromDisc
                rAccumDisc.BalanceDiscAmt = rAccumDisc.DiscAmt - rAccumDisc.UseDiscAmt
                rAccumDisc.Alway = rPUGH.UseAlway
                rAccumDisc.StartDate = rPUGH.UseStartDate
                rAccumDisc.EndDate = rPUGH.UseEndDate
                rAccumDisc.BudgetCode = rPUGH.Budget.BudgetCode
                rAccumDisc.AccountCode = rPUGH.Budget.AccountCode
                rAccumDisc.SubAccountCode = rPUGH.Budget.SubAccountCode
                rAccumDisc.CostCenterCode = rPUGH.Budget.CostCenterCode
                Result = AccumulateObj.Save_AccumulateDiscount(rAccumDisc)
            End If

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "PUG", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result
    End Function


    ''' <summary>
    ''' Point counterpart of PUI. Each purchased item that has a promotion item and reaches a step
    ''' earns points through Promotion_StepPoint, the item's ItemPoint is written with
    ''' Update_Point_I, and the points of all such items are summed into one accumulated point row.
    ''' No free goods are recorded here.
    ''' </summary>
    Friend Shared Function POI(ByRef AccumulateObj As Accumulate, ByVal CustNo As String, ByVal rPOIH As Promotion.PromotionHeader) As Boolean
        Dim dsPurchase As DataSet
        Dim PromotionObj As New Promotion

        Try
            Dim xItemCode As String
            Dim iQty As Integer
            Dim dAmt As Single
            Dim rPromItem As New Promotion.PromotionItem
            Dim rPromStep As New Promotion.PromotionStep
            Dim rPromDisc As New Promotion.PromotionDisc
            Dim rPurchase As New Accumulate.PURCHASE
            Dim RecordNo As Integer
            Dim iPoint As Single = 0
            Dim rAccumPoint As New Accumulate.AccumulatePoint
            Dim rSumBudget As Promotion.BudgetData
            Dim dBalanceDisc As Double
            Dim dTotalAmount As Double = 0

            dsPurchase = New DataSet
            ' Reads the "Purchase" rows Create_Purchase rebuilt for this point promotion and
            ' customer.
            AccumulateObj.Select_Purchase(dsPurchase, rPOIH.PromType, rPOIH.PromNo, CustNo)

            ' Select Product in purchase ===================================================

            iPoint = 0
            For Each rowSale As DataRow In dsPurchase.Tables("Purchase").Rows
                'Select Qty, Amount

                xItemCode = CV.String(rowSale("ItemCode"))
                iQty = CV.Integer(rowSale("Qty"))
                dAmt = CV.Single(rowSale("Amount"))

                PromotionObj.Get_PromotionItem(rPromItem, rPOIH.PromType, rPOIH.PromNo, xItemCode)
                ' Items with no promotion item record, or whose totals reach no step, earn nothing
                ' and add nothing to the totals.
                If rPromItem.IsRecord Then

                    'Calculate Point (check break by Q or A)
                    PromotionObj.Get_PromotionStep(rPromStep, rPromItem, iQty, dAmt)
                    If rPromStep.IsRecord Then

                        'Promotion
                        rPromDisc = Promotion_StepPoint(PromotionObj, rPromItem, iQty, dAmt)
                        ' iPoint sums each qualifying item's Point, and dTotalAmount sums the
                        ' amounts of items that reached a step, even when their Point is 0.
                        iPoint += rPromDisc.Point
                        dTotalAmount += dAmt

                        ' Only the key fields and ItemPoint are set before Update_Point_I; the
                        ' same structure is reused for every item.
                        rPurchase.IsRecord = True
                        rPurchase.PromType = rPOIH.PromType
                        rPurchase.PromNo = rPOIH.PromNo
                        rPurchase.CustNo = CustNo
                        rPurchase.ItemCode = xItemCode
                        rPurchase.ItemPoint = rPromDisc.Point
                        Result = AccumulateObj.Update_Point_I(rPurchase)
                    End If
                End If


                ' Checked once per purchase row; on cancel no accumulated point row is written.
                If _user_cancel Then
                    Result = False
                    Exit Function
                End If
                Application.DoEvents()
            Next

            ' Written only when the customer earned points. BalancePoint keeps what was already
            ' used: Point 120 with a stored UsePoint of 45 gives a balance of 75.
            If iPoint > 0 Then
                'Update total
                AccumulateObj.Get_AccumulatePoint(rAccumPoint, rPOIH.PromType, rPOIH.PromNo, CustNo)
                rAccumPoint.TotalAmount = dTotalAmount
                rAccumPoint.Point = iPoint
                rAccumPoint.BalancePoint = rAccumPoint.Point - rAccumPoint.UsePoint
                rAccumPoint.Alway = rPOIH.UseAlway
                rAccumPoint.StartDate = rPOIH.UseStartDate
                rAccumPoint.EndDate = rPOIH.UseEndDate
                rAccumPoint.BudgetCode = rPOIH.Budget.BudgetCode
                rAccumPoint.AccountCode = rPOIH.Budget.AccountCode
                rAccumPoint.SubAccountCode = rPOIH.Budget.SubAccountCode
                rAccumPoint.CostCenterCode = rPOIH.Budget.CostCenterCode
                Result = AccumulateObj.Save_AccumulatePoint(rAccumPoint)

            End If

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "POI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Point counterpart of PUG. Groups qualify by the same minimum-order and minimum-SKU rules,
    ''' and a group's points come from Promotion_StepPoint on big units or the summed quantity. The
    ''' group points are spread over the group's item rows as ItemPoint through Update_Point_G, and
    ''' the points of all groups become one accumulated point row.
    ''' </summary>
    Friend Shared Function POG(ByRef AccumulateObj As Accumulate, ByVal CustNo As String, ByVal rPOGH As Promotion.PromotionHeader) As Boolean
        Dim dsPromGroup As DataSet

        Dim PromotionObj As New Promotion
        Dim ProductObj As New Product
        Dim rPromItem As New Promotion.PromotionItem
        Dim rPromStep As New Promotion.PromotionStep
        Dim rPromDisc As New Promotion.PromotionDisc
        Dim rBudget As New Promotion.BudgetData

        Try

            dsPromGroup = New DataSet
            ' Fills "PromGroup" with the groups of this point promotion; the same DataSet later
            ' receives each group's item rows.
            PromotionObj.Select_PromotionGroup(dsPromGroup, rPOGH.PromType, rPOGH.PromNo)

            ' Select Product in Group ===================================================
            Dim iPoint As Double = 0
            Dim iBalancePoint As Single
            Dim dPromDisc As Double
            Dim xItemCode_Old As String
            Dim dTotalAmount As Double = 0

            ' Each group is evaluated independently with counters declared inside the loop, so
            ' sums and flags restart for each group.
            For Each rowGroup As Object In dsPromGroup.Tables("PromGroup").Rows

                Dim xGroupCode As String = CV.String(rowGroup.Item("PromCode"))
                Dim iGroupMinimumSKU As Integer = CV.Integer(rowGroup.Item("MinimumSKU"))
                Dim cGroupBigUnit As Short = CV.Bit(rowGroup.Item("BigUnit"))
                Dim cGroupEqualPackSize As Short = CV.Bit(rowGroup.Item("EqualPackSize"))
                Dim nCountGroupItem As Short = 0
                Dim IsMinimumOrder As Boolean = False
                Dim SumBigUnit As Integer = 0
                Dim sumQty As Integer = 0
                Dim sumAmount As Single = 0

                Dim xItemCode As String
                Dim MinimumOrder As Integer
                Dim iQty As Integer
                Dim iBigUnitFactor As Single
                Dim dAmt As Single

                Dim BigUnitQty As Integer
                Try
                    ' Same clearing as in PUG: the exception on the first group, when the table
                    ' does not exist yet, is ignored.
                    dsPromGroup.Tables("PromGroupItem").Clear()
                Catch ex As Exception
                End Try

                ' Loads the customer's SumQty, SumAmount and MinimumOrder for each item of this
                ' group.
                PromotionObj.Select_PromGroupItem_for_Accumulate(dsPromGroup, CustNo, xGroupCode)
                For Each rowGroupItem As Object In dsPromGroup.Tables("PromGroupItem").Rows
                    xItemCode = CV.String(rowGroupItem.Item("ItemCode"))
                    MinimumOrder = CV.Integer(rowGroupItem.Item("MinimumOrder"))
                    iQty = CV.Integer(rowGroupItem.Item("SumQty"))
                    dAmt = CV.Double(rowGroupItem.Item("SumAmount"))


                    ' สินค้าในกลุ่มซื้อมากกว่าหรือเท่า เกณฑ์ขั้นต่ำ
                    If iQty >= MinimumOrder Then
                        ' Same rule as in PUG: every item must meet its minimum, and only items
                        ' with a positive amount count toward MinimumSKU and the sums.
                        IsMinimumOrder = True
                        '----------------------------
                        ' Count Group Item
                        '---------------------
                        If dAmt > 0 Then
                            'Count Group Item
                            nCountGroupItem += 1

                            '----------------
                            'Sum Total
                            '-----------------------------
                            If cGroupBigUnit = 1 Then
                                ' Whole big units per item, e.g. 30 units at factor 12 contribute
                                ' 2.
                                iBigUnitFactor = ProductObj.Get_BigUnitFactor(xItemCode)
                                If iBigUnitFactor > 0 Then BigUnitQty = iQty \ iBigUnitFactor
                                SumBigUnit += BigUnitQty
                            End If
                            'Sum
                            sumQty += iQty
                            sumAmount += dAmt

                        End If
                    Else
                        ' The first item below its minimum disqualifies the whole group.
                        IsMinimumOrder = False
                        Exit For
                    End If

                    Application.DoEvents()
                Next

                ' A group needs every item at its minimum and at least MinimumSKU counted items
                ' before any points are granted.
                If IsMinimumOrder AndAlso nCountGroupItem >= iGroupMinimumSKU Then

                    '-----------------------------
                    ' Check Promotion Step
                    '-------------------------
                    PromotionObj.Get_PromotionItem(rPromItem, rPOGH.PromType, rPOGH.PromNo, xGroupCode)
                    If rPromItem.IsRecord Then
                        '----------------------------------------
                        ' Check Step --> PromotionStep by GroupCode
                        '----------------------------------------------------
                        If cGroupBigUnit = 1 Then
                            ' Big-unit groups match steps on the big-unit count and other groups
                            ' on the summed quantity, with the group amount in both cases.
                            PromotionObj.Get_PromotionStep_BigUnit(rPromStep, rPromItem, SumBigUnit, sumAmount)
                        Else
                            PromotionObj.Get_PromotionStep(rPromStep, rPromItem, sumQty, sumAmount)
                        End If

                        If rPromStep.IsRecord Then
                            Dim rPromDisc2 As Promotion.PromotionDisc

                            'Calculate Point (check break by Q or A)
                            If cGroupBigUnit = 1 Then
                                ' iPoint sums the group points of qualifying groups, and
                                ' dTotalAmount sums their amounts.
                                rPromDisc2 = Promotion_StepPoint(PromotionObj, rPromItem, SumBigUnit, sumAmount)
                                iPoint += rPromDisc2.Point
                            Else
                                rPromDisc2 = Promotion_StepPoint(PromotionObj, rPromItem, sumQty, sumAmount)
                                iPoint += rPromDisc2.Point
                            End If

                            'dTotalAmount
                            dTotalAmount += sumAmount

                            ' Spreads the group points over every item row of the group; each
                            ' item's share depends on the group promotion item's BreakBy and
                            ' DiscFor.
                            For Each rowGroupItem2 As Object In dsPromGroup.Tables("PromGroupItem").Rows
                                xItemCode = CV.String(rowGroupItem2.Item("ItemCode"))

                                Dim rPurchase2 As New Accumulate.PURCHASE
                                AccumulateObj.Get_Purchase(rPurchase2, CustNo, rPOGH.PromType, rPOGH.PromNo, xItemCode)
                                If rPurchase2.IsRecord Then
                                    Select Case rPromItem.BreakBy.ToUpper
                                        Case "Q"
                                            Dim iUnitFactor As Single = ProductObj.Get_UnitFactor(rPurchase2.ItemCode, rPurchase2.Qty)
                                            If rPromItem.DiscFor.ToUpper = "P" Then
                                                ' For quantity breaks with DiscFor "P", the item
                                                ' gets an amount-proportional share plus a
                                                ' quantity-proportional share: 10 points, sumAmount
                                                ' 400, item amount 100, sumQty 20 and item qty 5
                                                ' give 2.5 + 2.5 = 5.
                                                iBalancePoint = rPromDisc2.Point / sumAmount * rPurchase2.Amount
                                                If cGroupBigUnit = 1 Then
                                                    ' In big-unit groups the quantity share uses the
                                                    ' item's whole units from Get_UnitFactor against
                                                    ' SumBigUnit: 10 points, SumBigUnit 4 and 24 units
                                                    ' at factor 12 give 10 / 4 × 2 = 5.
                                                    iBalancePoint += (rPromDisc2.Point / SumBigUnit) * (rPurchase2.Qty \ iUnitFactor)
                                                Else
                                                    iBalancePoint += (rPromDisc2.Point / sumQty) * rPurchase2.Qty
                                                End If

                                            Else
                                                ' Other DiscFor values add the same two shares in
                                                ' the opposite order, so the result matches the "P"
                                                ' branch for the same inputs.
                                                If cGroupBigUnit = 1 Then
                                                    iBalancePoint = (rPromDisc2.Point / SumBigUnit) * (rPurchase2.Qty \ iUnitFactor)
                                                Else
                                                    iBalancePoint = (rPromDisc2.Point / sumQty) * rPurchase2.Qty
                                                End If
                                                iBalancePoint += (rPromDisc2.Point / sumAmount) * rPurchase2.Amount
                                            End If
                                        Case "A"
                                            ' For amount breaks the share is proportional to the
                                            ' amount only: 30 points over a group amount of 300
                                            ' give an item worth 100 a share of 10.
                                            iBalancePoint = rPromDisc2.Point / sumAmount * rPurchase2.Amount
                                    End Select
                                End If

                                ' The computed share becomes the item's ItemPoint, and
                                ' Update_Point_G is called for every item row of the group.
                                rPurchase2.ItemPoint = iBalancePoint
                                Result = AccumulateObj.Update_Point_G(rPurchase2)
                            Next

                        End If

                    End If
                End If

                ' Checked once per group; on cancel no accumulated point row is written.
                If _user_cancel Then
                    Result = False
                    Exit Function
                End If
                Application.DoEvents()
            Next

            If iPoint > 0 Then
                'Update total
                Dim rAccumPoint As New Accumulate.AccumulatePoint
                AccumulateObj.Get_AccumulatePoint(rAccumPoint, rPOGH.PromType, rPOGH.PromNo, CustNo)
                rAccumPoint.TotalAmount = dTotalAmount
                rAccumPoint.Point = iPoint
                ' As in POI, BalancePoint subtracts the UsePoint already stored, and the usage
                ' window and budget codes come from the header.
                rAccumPoint.BalancePoint = rAccumPoint.Point - rAccumPoint.UsePoint
                rAccumPoint.Alway = rPOGH.UseAlway
                rAccumPoint.StartDate = rPOGH.UseStartDate
                rAccumPoint.EndDate = rPOGH.UseEndDate
                rAccumPoint.BudgetCode = rPOGH.Budget.BudgetCode
                rAccumPoint.AccountCode = rPOGH.Budget.AccountCode
                rAccumPoint.SubAccountCode = rPOGH.Budget.SubAccountCode
                rAccumPoint.CostCenterCode = rPOGH.Budget.CostCenterCode
                Result = AccumulateObj.Save_AccumulatePoint(rAccumPoint)
            End If

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "POG", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Turns a quantity and amount into a discount breakdown for one promotion item. The steps
    ''' Select_PromotionStep returns are consumed greedily into a fixed baht discount, then the step
    ''' the full totals reach adds up to three cascading percentage discounts. PUI calls it per item
    ''' and PUG per group.
    ''' </summary>
    Friend Shared Function Promotion_StepDiscount(ByRef PromotionObj As Promotion, ByVal rPromItem As Promotion.PromotionItem, ByVal Qty As Integer, ByVal Amount As Double) As Promotion.PromotionDisc
        Dim dsStep As New DataSet

        Dim dAmt As Double
        Dim iQty As Integer
        Dim DiscAmt As Double = 0
        Dim dFreq As Double
        Dim Freq As Integer
        Dim nPoint As Integer = 0

        Dim dDiscAllBreak As Double
        Dim dDiscPerLevel1 As Double
        Dim dDiscPerLevel2 As Double
        Dim dDiscPerLevel3 As Double

        Dim PromStart As New Promotion.PromotionStep
        Dim rPromDisc As New Promotion.PromotionDisc

        ' RQty and RAmount hold what is left after earlier steps took their whole breaks, so each
        ' later step works only on the remainder.
        Dim RQty As Integer = Qty
        Dim RAmount As Double = Amount

        Try

            ' The result depends on the order of the "PromotionStep" rows, since each step uses up
            ' part of the remainder before the next row is read.
            PromotionObj.Select_PromotionStep(dsStep, rPromItem, Qty, Amount)

            For Each rowStep As DataRow In dsStep.Tables("PromotionStep").Rows

                DiscAmt = CV.Double(rowStep("DiscBaht"))


                Select Case rPromItem.BreakBy.ToUpper
                    Case "Q"
                        iQty = CV.Integer(rowStep("BreakQty"))
                        dFreq = CV.Double(rowStep("BreakUnitFactor"))
                        ' Per-piece mode uses only the first step row: the quantity in whole
                        ' BreakUnitFactor units times its DiscBaht. Qty 25 with factor 6 and 10
                        ' baht per break gives 25 \ 6 = 4 breaks and a discount of 40.
                        If rPromItem.PerPC = 1 Then
                            dDiscAllBreak = (Qty \ dFreq) * DiscAmt
                            Exit For
                        Else
                            ' Otherwise breaks are taken greedily. Qty 25 with steps of 10 (50
                            ' each) then 3 (10 each) gives 2 × 50 = 100 with 5 left, then 1 × 10 =
                            ' 10 with 2 left, for a total of 110.
                            If RQty >= iQty Then
                                Freq = RQty \ iQty
                                dDiscAllBreak += Freq * DiscAmt
                                RQty = RQty - (Freq * iQty)
                            End If
                        End If
                    Case "A"
                        dAmt = CV.Double(rowStep("BreakAmt"))
                        ' Amount breaks work the same way on the remaining amount: 1250 with a 500
                        ' step worth 30 gives 2 breaks, 60, and leaves 250 for the next step. The
                        ' \ operator rounds both Double operands to whole numbers before dividing.
                        If RAmount >= dAmt Then
                            Freq = RAmount \ dAmt
                            dDiscAllBreak += Freq * DiscAmt
                            RAmount = RAmount - (Freq * dAmt)
                        End If
                    ' Any BreakBy value other than "Q" or "A" resets the break total to zero on
                    ' each row.
                    Case Else
                        dDiscAllBreak = 0
                End Select
                Application.DoEvents()
            Next

            ' PromStart is the step the full quantity and amount reach; its percentages and Point
            ' drive the rest of the calculation.
            PromotionObj.Get_PromotionStep(PromStart, rPromItem, Qty, Amount)
            If PromStart.IsRecord Then
                Select Case rPromItem.DiscFor.ToUpper
                    Case "B" 'B=Break
                        DiscAmt = dDiscAllBreak
                        ' For "B" the percentages cascade after the baht discount. Amount 1000,
                        ' break total 100 and levels 10, 5 and 0 give 900 × 10% = 90, then 810 ×
                        ' 5% = 40.5, then 0, so AllDisc is 230.5 and DiscPerAmt is 130.5.
                        dDiscPerLevel1 = (Amount - DiscAmt) * PromStart.DiscPerLevel1 / 100
                        dDiscPerLevel2 = (Amount - DiscAmt - dDiscPerLevel1) * PromStart.DiscPerLevel2 / 100
                        dDiscPerLevel3 = (Amount - DiscAmt - dDiscPerLevel1 - dDiscPerLevel2) * PromStart.DiscPerLevel3 / 100
                        nPoint = PromStart.Point * Freq
                    Case "P" 'P=Percent
                        ' For "P" the first percentage applies to the full amount, not the amount
                        ' after the baht discount. Amount 1000 with levels 10 and 5 gives 100 and
                        ' 45, and the break total is still added as DiscBaht.
                        dDiscPerLevel1 = Amount * PromStart.DiscPerLevel1 / 100
                        dDiscPerLevel2 = (Amount - dDiscPerLevel1) * PromStart.DiscPerLevel2 / 100
                        dDiscPerLevel3 = (Amount - dDiscPerLevel1 - dDiscPerLevel2) * PromStart.DiscPerLevel3 / 100
                        DiscAmt = dDiscAllBreak
                End Select
            End If

            ' AllDisc and DiscPerAmt are rounded to two decimals with Math.Round's default
            ' round-half-to-even rule, while DiscBaht keeps the unrounded break total.
            rPromDisc.AllDisc = System.Math.Round(DiscAmt + dDiscPerLevel1 + dDiscPerLevel2 + dDiscPerLevel3, 2)
            rPromDisc.DiscBaht = DiscAmt
            ' DiscLevel1 to DiscLevel3 hold the step's percentages, not the computed amounts; the
            ' amounts appear only summed in DiscPerAmt.
            rPromDisc.DiscLevel1 = PromStart.DiscPerLevel1
            rPromDisc.DiscLevel2 = PromStart.DiscPerLevel2
            rPromDisc.DiscLevel3 = PromStart.DiscPerLevel3
            rPromDisc.DiscPerAmt = System.Math.Round(dDiscPerLevel1 + dDiscPerLevel2 + dDiscPerLevel3, 2)
            ' Point carries the reached step's Point value unchanged.
            rPromDisc.Point = PromStart.Point


        Catch ex As Exception
            ' On an error the message is shown and the partly filled structure is returned; this
            ' method gives callers no failure flag.
            MessageBox.Show(ex.Message, "Promotion_StepDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return rPromDisc

    End Function

    ''' <summary>
    ''' Records the free goods one promotion item earns for the given quantity or amount. Each step
    ''' row consumes whole breaks from the remainder, as in Promotion_StepDiscount, and multiplies
    ''' the step's free quantities by the number of breaks. Group-free steps hand the first free
    ''' code to Promotion_StepFreeGroup; other steps save up to four free item rows through
    ''' Save_AccumulateFreeItem.
    ''' </summary>
    Friend Shared Function Promotion_StepFree(ByRef AccumulateObj As Accumulate, _
                                              ByVal rPromHeader As Promotion.PromotionHeader, _
                                              ByVal rPromItem As Promotion.PromotionItem, _
                                              ByVal xCustNo As String, _
                                              ByVal Qty As Integer, _
                                              ByVal Amount As Double) As Boolean

        Dim dsStep As New DataSet

        Dim dAmt As Double
        Dim iQty As Integer
        Dim dFreq As Double

        Dim rFreeItem1 As New Promotion.FreeItem
        Dim rFreeItem2 As New Promotion.FreeItem
        Dim rFreeItem3 As New Promotion.FreeItem
        Dim rFreeItem4 As New Promotion.FreeItem
        Dim iFreeGroup As Short
        Dim IsFree As Boolean
        Dim nBreakFreq As Integer = 0

        ' The remainders shrink as steps take their breaks, so a later step only sees what earlier
        ' steps left.
        Dim RQty As Integer = Qty
        Dim RAmount As Double = Amount
        Dim IsBreak As Boolean = False
        Dim IsFreeItem1 As Boolean = False
        Dim rPromStep As New Promotion
        Dim rAccumFree As New Accumulate.AccumulateFreeItem
        Dim Step_No As Integer
        Dim FreeQty As Integer
        Try

            ' Reads the steps with the same Select_PromotionStep call that Promotion_StepDiscount
            ' makes, so discounts and free goods come from the same step rows.
            rPromStep.Select_PromotionStep(dsStep, rPromItem, Qty, Amount)
            For Each rowStep As DataRow In dsStep.Tables("PromotionStep").Rows

                Step_No = CV.Integer(rowStep("Step"))
                iQty = CV.Integer(rowStep("BreakQty"))
                dAmt = CV.Double(rowStep("BreakAmt"))
                ' Each step carries up to four free item slots; a slot with an empty item code is
                ' skipped below.
                iFreeGroup = CV.Bit(rowStep("FreeGroup"))
                rFreeItem1.ItemCode = CV.String(rowStep("FreeItemCode1"))
                rFreeItem1.Qty = CV.Integer(rowStep("FreeQty1"))
                rFreeItem1.UnitCode = CV.String(rowStep("FreeUnitCode1"))
                rFreeItem1.UnitFactor = CV.Double(rowStep("FreeUnitFactor1"))
                rFreeItem1.GLAccount = CV.String(rowStep("GLAccount1"))

                rFreeItem2.ItemCode = CV.String(rowStep("FreeItemCode2"))
                rFreeItem2.Qty = CV.Integer(rowStep("FreeQty2"))
                rFreeItem2.UnitCode = CV.String(rowStep("FreeUnitCode2"))
                rFreeItem2.UnitFactor = CV.Double(rowStep("FreeUnitFactor2"))
                rFreeItem2.GLAccount = CV.String(rowStep("GLAccount2"))

                rFreeItem3.ItemCode = CV.String(rowStep("FreeItemCode3"))
                rFreeItem3.Qty = CV.Integer(rowStep("FreeQty3"))
                rFreeItem3.UnitCode = CV.String(rowStep("FreeUnitCode3"))
                rFreeItem3.UnitFactor = CV.Double(rowStep("FreeUnitFactor3"))
                rFreeItem3.GLAccount = CV.String(rowStep("GLAccount3"))

                rFreeItem4.ItemCode = CV.String(rowStep("FreeItemCode4"))
                rFreeItem4.Qty = CV.Integer(rowStep("FreeQty4"))
                rFreeItem4.UnitCode = CV.String(rowStep("FreeUnitCode4"))
                rFreeItem4.UnitFactor = CV.Double(rowStep("FreeUnitFactor4"))
                rFreeItem4.GLAccount = CV.String(rowStep("GLAccount4"))


                Select Case rPromItem.BreakBy.ToUpper
                    Case "Q"
                        ' Quantity breaks: Qty 25 against a step of 10 gives nBreakFreq 2 and
                        ' leaves 5 for the next step; with a FreeQty1 of 2, that step grants 4.
                        If RQty >= iQty Then
                            nBreakFreq = RQty \ iQty
                            RQty = RQty - (nBreakFreq * iQty)
                            IsBreak = True
                        Else
                            IsBreak = False
                        End If
                    Case "A"
                        If RAmount >= dAmt Then
                            ' Amount breaks: 1250 against a 500 step gives 2 breaks and leaves
                            ' 250, with \ rounding both operands to whole numbers first.
                            nBreakFreq = RAmount \ dAmt
                            RAmount = RAmount - (nBreakFreq * dAmt)
                            IsBreak = True
                        Else
                            IsBreak = False
                        End If
                End Select

                IsFree = False
                IsFreeItem1 = False
                ' With FreeGroup set to 1, the first slot's code is passed to
                ' Promotion_StepFreeGroup as a group code, and slots 2 to 4 are not used for this
                ' step.
                If iFreeGroup = 1 Then
                    If rFreeItem1.ItemCode <> "" Then
                        If IsBreak Then
                            FreeQty = rFreeItem1.Qty * nBreakFreq
                            Promotion_StepFreeGroup(AccumulateObj, rPromHeader, rPromItem, xCustNo, rFreeItem1.ItemCode, FreeQty, rFreeItem1.UnitCode, rFreeItem1.UnitFactor, rFreeItem1.GLAccount)
                        End If
                    End If
                Else
                    If rFreeItem1.ItemCode <> "" Then
                        If IsBreak Then
                            FreeQty = rFreeItem1.Qty * nBreakFreq
                            ' A slot quantity of 0 gives a free quantity of 0, and nothing is
                            ' saved.
                            If FreeQty > 0 Then
                                'Save
                                AccumulateObj.Get_AccumulateFreeItem(rAccumFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, rFreeItem1.ItemCode)
                                rAccumFree.PromType = rPromItem.PromType
                                rAccumFree.PromNo = rPromItem.PromNo
                                rAccumFree.CustNo = xCustNo
                                rAccumFree.ItemCode = rFreeItem1.ItemCode
                                ' Qty is set to this step's quantity rather than added to the
                                ' loaded value, so if two steps name the same free item, the later
                                ' step's quantity is the one saved.
                                rAccumFree.Qty = FreeQty
                                ' BalanceQty subtracts the UseQty already stored: Qty 4 with
                                ' UseQty 1 leaves 3.
                                rAccumFree.BalanceQty = rAccumFree.Qty - rAccumFree.UseQty
                                rAccumFree.GLAccount = rFreeItem1.GLAccount
                                rAccumFree.Alway = rPromHeader.UseAlway
                                rAccumFree.StartDate = rPromHeader.UseStartDate
                                rAccumFree.EndDate = rPromHeader.UseEndDate
                                rAccumFree.BudgetCode = rPromHeader.Budget.BudgetCode
                                rAccumFree.AccountCode = rPromHeader.Budget.AccountCode
                                rAccumFree.SubAccountCode = rPromHeader.Budget.SubAccountCode
                                rAccumFree.CostCenterCode = rPromHeader.Budget.CostCenterCode
                                Result = AccumulateObj.Save_AccumulateFreeItem(rAccumFree)
                            End If
                        End If
                    End If

                    ' Slots 2 to 4 follow the same pattern as slot 1, each keyed by its own item
                    ' code, so one break can grant several different free items.
                    If Not IsFreeItem1 AndAlso rFreeItem2.ItemCode <> "" Then
                        If IsBreak Then
                            FreeQty = rFreeItem2.Qty * nBreakFreq
                            If FreeQty > 0 Then
                                'Save
                                AccumulateObj.Get_AccumulateFreeItem(rAccumFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, rFreeItem2.ItemCode)
                                rAccumFree.IsRecord = False
                                rAccumFree.CustNo = xCustNo
                                rAccumFree.PromType = rPromItem.PromType
                                rAccumFree.PromNo = rPromItem.PromNo
                                rAccumFree.ItemCode = rFreeItem2.ItemCode
                                rAccumFree.Qty = FreeQty
                                rAccumFree.BalanceQty = rAccumFree.Qty - rAccumFree.UseQty
                                rAccumFree.GLAccount = rFreeItem2.GLAccount
                                rAccumFree.Alway = rPromHeader.UseAlway
                                rAccumFree.StartDate = rPromHeader.UseStartDate
                                rAccumFree.EndDate = rPromHeader.UseEndDate
                                rAccumFree.BudgetCode = rPromHeader.Budget.BudgetCode
                                rAccumFree.AccountCode = rPromHeader.Budget.AccountCode
                                rAccumFree.SubAccountCode = rPromHeader.Budget.SubAccountCode
                                rAccumFree.CostCenterCode = rPromHeader.Budget.CostCenterCode
                                Result = AccumulateObj.Save_AccumulateFreeItem(rAccumFree)
                            End If
                        End If
                    End If

                    If Not IsFreeItem1 AndAlso rFreeItem3.ItemCode <> "" Then
                        If IsBreak Then
                            FreeQty = rFreeItem3.Qty * nBreakFreq
                            If FreeQty > 0 Then
                                'Save
                                AccumulateObj.Get_AccumulateFreeItem(rAccumFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, rFreeItem3.ItemCode)
                                rAccumFree.IsRecord = False
                                rAccumFree.CustNo = xCustNo
                                rAccumFree.PromType = rPromItem.PromType
                                rAccumFree.PromNo = rPromItem.PromNo
                                rAccumFree.ItemCode = rFreeItem3.ItemCode
                                rAccumFree.Qty = FreeQty
                                rAccumFree.BalanceQty = rAccumFree.Qty - rAccumFree.UseQty
                                rAccumFree.GLAccount = rFreeItem3.GLAccount
                                rAccumFree.Alway = rPromHeader.UseAlway
                                rAccumFree.StartDate = rPromHeader.UseStartDate
                                rAccumFree.EndDate = rPromHeader.UseEndDate
                                rAccumFree.BudgetCode = rPromHeader.Budget.BudgetCode
                                rAccumFree.AccountCode = rPromHeader.Budget.AccountCode
                                rAccumFree.SubAccountCode = rPromHeader.Budget.SubAccountCode
                                rAccumFree.CostCenterCode = rPromHeader.Budget.CostCenterCode
                                Result = AccumulateObj.Save_AccumulateFreeItem(rAccumFree)
                            End If
                        End If
                    End If

                    If Not IsFreeItem1 AndAlso rFreeItem4.ItemCode <> "" Then
                        If IsBreak Then
                            FreeQty = rFreeItem4.Qty * nBreakFreq
                            If FreeQty > 0 Then
                                'Save
                                AccumulateObj.Get_AccumulateFreeItem(rAccumFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, rFreeItem4.ItemCode)
                                rAccumFree.IsRecord = False
                                rAccumFree.CustNo = xCustNo
                                rAccumFree.PromType = rPromItem.PromType
                                rAccumFree.PromNo = rPromItem.PromNo
                                rAccumFree.ItemCode = rFreeItem4.ItemCode
                                rAccumFree.Qty = FreeQty
                                rAccumFree.BalanceQty = rAccumFree.Qty - rAccumFree.UseQty
                                rAccumFree.GLAccount = rFreeItem4.GLAccount
                                rAccumFree.Alway = rPromHeader.UseAlway
                                rAccumFree.StartDate = rPromHeader.UseStartDate
                                rAccumFree.EndDate = rPromHeader.UseEndDate
                                rAccumFree.BudgetCode = rPromHeader.Budget.BudgetCode
                                rAccumFree.AccountCode = rPromHeader.Budget.AccountCode
                                rAccumFree.SubAccountCode = rPromHeader.Budget.SubAccountCode
                                rAccumFree.CostCenterCode = rPromHeader.Budget.CostCenterCode
                                Result = AccumulateObj.Save_AccumulateFreeItem(rAccumFree)
                            End If
                        End If
                    End If

                End If

                Application.DoEvents()
            Next

        Catch ex As Exception
            ' On an error the message is shown and False is returned; PUI and PUG store it in
            ' Result but carry on with their loops.
            Result = False
            MessageBox.Show(ex.Message, "Promotion_StepFree")
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Grants a group-level free quantity to the first item listed for the group. That item's
    ''' accumulated free row is loaded, overwritten with the quantity plus the header's usage window
    ''' and budget codes, and saved.
    ''' </summary>
    Private Shared Function Promotion_StepFreeGroup(ByRef AccumulateObj As Accumulate, _
                                                    ByVal rPromHeader As Promotion.PromotionHeader, _
                                                    ByVal rPromItem As Promotion.PromotionItem, _
                                                    ByVal xCustNo As String, _
                                                    ByVal xGroupCode As String, _
                                                    ByVal xFreeQty As Integer, _
                                                    ByVal xFreeUnitCode As String, _
                                                    ByVal xFreeUnitFactor As Single, _
                                                    ByVal xFreeGLAccount As String) As Boolean

        Dim dsGroupItem As New DataSet
        Dim xItemCode As String = ""
        Dim MinimumQty As Integer = 0
        Dim xItemCode_cod As String = ""
        Dim MinimumQty_cond As Integer = 0
        Dim IsFree As Boolean = False

        Dim rFreeItem As New Accumulate.AccumulateFreeItem

        Dim rPromotion As New Promotion

        Try

            ' Reads the group's items into "PromGroupItem"; at most the first row is used, because
            ' the loop leaves after one save.
            rPromotion.Select_PromotionGroupItem(dsGroupItem, xGroupCode)
            For Each rowGroupItem As DataRow In dsGroupItem.Tables("PromGroupItem").Rows
                xItemCode = CV.String(rowGroupItem("ItemCode"))

                ' A zero or negative quantity saves nothing and leaves the loop.
                If xFreeQty <= 0 Then Exit For

                '---------------------------------------------------
                'Save Free Item
                '---------------------------------------------------
                AccumulateObj.Get_AccumulateFreeItem(rFreeItem, rPromItem.PromType, rPromItem.PromNo, xCustNo, xItemCode)
                rFreeItem.IsRecord = False
                rFreeItem.CustNo = xCustNo
                rFreeItem.PromType = rPromItem.PromType
                rFreeItem.PromNo = rPromItem.PromNo
                rFreeItem.ItemCode = xItemCode
                ' The whole free quantity goes to this one item, and BalanceQty subtracts the
                ' UseQty already stored.
                rFreeItem.Qty = xFreeQty
                rFreeItem.BalanceQty = rFreeItem.Qty - rFreeItem.UseQty
                rFreeItem.GLAccount = xFreeGLAccount
                rFreeItem.Alway = rPromHeader.UseAlway
                rFreeItem.StartDate = rPromHeader.UseStartDate
                rFreeItem.EndDate = rPromHeader.UseEndDate
                rFreeItem.BudgetCode = rPromHeader.Budget.BudgetCode
                rFreeItem.AccountCode = rPromHeader.Budget.AccountCode
                rFreeItem.SubAccountCode = rPromHeader.Budget.SubAccountCode
                rFreeItem.CostCenterCode = rPromHeader.Budget.CostCenterCode
                IsFree = AccumulateObj.Save_AccumulateFreeItem(rFreeItem)


                Exit For
            Next

            ' IsFree is True whenever the loop finishes without an exception, including when the
            ' group has no items or the quantity was not positive.
            IsFree = True
        Catch ex As Exception
            IsFree = False
            MessageBox.Show(ex.Message, "Promotion_StepFreeGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsFree
    End Function


    ''' <summary>
    ''' Point counterpart of Promotion_StepDiscount. Steps are consumed greedily in the same way,
    ''' but each break earns the step's Point instead of a baht discount, and the result carries
    ''' only Point, with every discount field zero. POI calls it per item and POG per group.
    ''' </summary>
    Private Shared Function Promotion_StepPoint(ByRef PromotionObj As Promotion, ByVal rPromItem As Promotion.PromotionItem, ByVal Qty As Integer, ByVal Amount As Double) As Promotion.PromotionDisc
        Dim dsStep As DataSet

        Dim dAmt As Double
        Dim iQty As Integer
        Dim nPoint As Integer = 0
        Dim nPointAllBreak As Integer
        Dim fPoint As Single
        Dim dsCount As DataSet
        Dim Freq As Integer

        Dim PromStart As New Promotion.PromotionStep
        Dim rPromDisc As New Promotion.PromotionDisc

        Dim RQty As Integer = Qty
        Dim RAmount As Double = Amount

        Try
            dsStep = New DataSet
            PromotionObj.Select_PromotionStep(dsStep, rPromItem, Qty, Amount)

            For Each rowStep As DataRow In dsStep.Tables("PromotionStep").Rows

                ' The step's Point is read as Double and stored in an Integer, so fractional
                ' values are rounded to whole points.
                nPoint = CV.Double(rowStep("Point"))

                Select Case rPromItem.BreakBy.ToUpper

                    Case "Q"
                        iQty = CV.Integer(rowStep("BreakQty"))
                        fPoint = CV.Double(rowStep("BreakUnitFactor"))

                        ' Per-piece mode uses only the first step row: Qty 25 with BreakUnitFactor
                        ' 6 and 3 points per break gives 25 \ 6 = 4 breaks and 12 points.
                        If rPromItem.PerPC = 1 Then
                            nPointAllBreak = ((Qty \ fPoint) * nPoint)

                            Exit For
                        Else
                            ' Greedy quantity breaks: Qty 25 with steps of 10 (5 points) and 3 (1
                            ' point) gives 2 × 5 + 1 × 1 = 11 points, with 2 units left.
                            If RQty >= iQty Then
                                Freq = RQty \ iQty
                                nPointAllBreak += Freq * nPoint
                                RQty = RQty - (Freq * iQty)
                            End If
                        End If
                    Case "A"
                        ' Amount breaks take whole multiples of BreakAmt from the remaining
                        ' amount, e.g. 1250 against 500 earns 2 × Point and leaves 250.
                        dAmt = CV.Double(rowStep("BreakAmt"))
                        If RAmount >= dAmt Then
                            Freq = RAmount \ dAmt
                            nPointAllBreak += Freq * nPoint
                            RAmount = RAmount - (Freq * dAmt)
                        End If
                    Case Else
                        nPointAllBreak = 0

                End Select

                Application.DoEvents()
            Next

            ' The step reached by the full quantity and amount decides whether the break total or
            ' a percentage is used.
            PromotionObj.Get_PromotionStep(PromStart, rPromItem, Qty, Amount)
            If PromStart.IsRecord Then
                Select Case rPromItem.DiscFor.ToUpper
                    Case "B" 'Break
                        ' "B" uses the greedy break total from the loop above.
                        nPoint = nPointAllBreak
                    Case "P"
                        ' "P" treats the reached step's Point as a percentage of the amount:
                        ' Amount 1234 at 2 gives 24.68, which rounds to 25.
                        nPoint = System.Math.Round(Amount * (PromStart.Point / 100))
                End Select
            End If

            ' Discount fields are zeroed so that callers read only Point from the returned
            ' structure.
            rPromDisc.AllDisc = 0
            rPromDisc.DiscBaht = 0
            rPromDisc.DiscLevel1 = 0
            rPromDisc.DiscLevel2 = 0
            rPromDisc.DiscLevel3 = 0
            rPromDisc.DiscPerAmt = 0
            rPromDisc.Point = nPoint

        Catch ex As Exception
            ' On an error the message is shown and the structure is returned as filled so far;
            ' callers get no failure flag.
            MessageBox.Show(ex.Message, "Promotion_StepPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return rPromDisc

    End Function

    Friend Shared Function Point_Promotion_Item(ByRef EndDailyObj As EndDaily, ByVal xCustNo As String) As Double
        Dim dsOrderDetail As New DataSet
        Dim xItemCode As String
        Dim iQty As Integer
        Dim RealValue As Double
        Dim xUnitCode As String
        Dim dAmt As Double
        Dim xVatStatus As String
        Dim Seq As Short


        Try
            For Each rowOR As DataRow In dsOrderDetail.Tables("OrderDetail").Rows
                Seq = CV.Integer(rowOR("Seq"))
                xItemCode = CV.String(rowOR("ItemCode"))
                iQty = CV.Integer(rowOR("OrderQty"))
                xUnitCode = CV.String(rowOR("UnitCode"))
                dAmt = CV.Double(rowOR("Amount"))
                xVatStatus = CV.String(rowOR("VatStatus"))

                Application.DoEvents()
            Next

            Result = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Discount_PromotionItem")
            Result = False
        End Try

        Return RealValue
    End Function

End Class
