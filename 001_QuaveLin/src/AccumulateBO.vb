''' <summary>
''' Rebuilds each customer's promotion accumulation inside one database transaction. It clears the
''' stored purchase records, then for every customer returned by Accumulate it loads the PUI, PUG,
''' POI and POG promotion headers. Create_Purchase rebuilds summed purchase rows per item, and the
''' four calculators then write discounts or points back onto those rows and save the
''' AccumulateDiscount, AccumulatePoint and AccumulateFreeItem totals. One Accumulate instance holds
''' the transaction and is passed ByRef through every helper, so all writes commit or roll back
''' together. The shared Result flag carries each step's outcome: any False makes the generator
''' leave its Try without committing, and its Finally rolls back. The shared cancel flag is set
''' through UserCancel and read after each processed row or group, where it becomes a False result
''' and so a rollback.
''' </summary>
Public Class AccumulateBO


    ''' <summary>
    ''' Shared by every call in the process, and only UserCancel writes it. Once set True it stays
    ''' True, and every later row or group check returns False until UserCancel is given False
    ''' again.
    ''' </summary>
    Private Shared _user_cancel As Boolean = False
    ''' <summary>
    ''' Shared status that nearly every method here writes and several return. Because it is shared,
    ''' a method that reaches its Return without assigning it hands back whatever the last
    ''' assignment left, which may come from a nested helper or an earlier call.
    ''' </summary>
    Private Shared Result As Boolean = False


    ''' <summary>
    ''' Outcome record for the overload that reports to a label. Success and the two texts are
    ''' filled there after the commit, in the Catch, or on the Finally rollback path.
    ''' </summary>
    Public Structure ResultInfo
        Friend EndName As String
        Friend Success As Boolean
        Friend SuccessText As String
        Friend ErrorText As String
    End Structure

    Friend Shared WriteOnly Property UserCancel() As Boolean
        Set(ByVal value As Boolean)
            ' Called from outside while a run is active. The new value is seen because the loops
            ' call Application.DoEvents, which lets the click that sets it be processed on the
            ' same thread.
            _user_cancel = value
        End Set
    End Property
    ''' <summary>
    ''' Overload of the full rebuild that reports only through the progress bar. It has no Return
    ''' statement, so callers receive a default ResultInfo (Success False, texts Nothing). Success
    ''' or failure shows only in the committed data and in the error message box.
    ''' </summary>
    Friend Shared Function Generate_Accumulate_by_Customer(ByRef progress As ProgressBar) As ResultInfo
        ' This single Accumulate instance owns the open transaction. Every helper receives it
        ' ByRef, so all deletes and saves for all customers belong to that one transaction.
        Dim AccumulateObj As New Accumulate
        Dim PromotionObj As New Promotion
        Dim MyDs As DataSet
        Dim DR As DataRow
        Dim xCustNo As String = ""
        Dim PurchaseItem As Accumulate.PURCHASE = Nothing

        ' The four headers are reused for every customer, and each
        ' Get_Promotion_Header_by_CustProm call overwrites its variable ByRef before it is used.
        Dim rPromHeader_PUI As Promotion.PromotionHeader = Nothing
        Dim rPromHeader_PUG As Promotion.PromotionHeader = Nothing
        Dim rPromHeader_POI As Promotion.PromotionHeader = Nothing
        Dim rPromHeader_POG As Promotion.PromotionHeader = Nothing

        ' The transaction starts before Try so that both Catch and Finally can rely on it. Finally
        ' uses Exist_Transaction to decide whether anything is still open to roll back.
        AccumulateObj.BEGIN_TRANS()
        Try
            ' Existing purchase rows are cleared before any customer is processed. Create_Purchase
            ' adds each transaction's Qty and Amount onto the record Get_Purchase supplies, so
            ' this delete sets the starting point for those sums.
            Result = AccumulateObj.Delete_Purchase
            ' Exit Try skips COMMIT_TRANS. The transaction is still open when Finally runs, so it
            ' is rolled back there and nothing from this run is kept.
            If Result = False Then Exit Try
            ' Each Sleep blocks the UI thread for half a second. With five inside the customer
            ' loop, 100 customers add at least 250 seconds of waiting.
            Threading.Thread.Sleep(500)

            'loop เอา Customer ที่จะทำการ Accumulate ออกมาเป็น List of Customer
            'Select PurchaseData Customer by Promotion
            MyDs = New DataSet
            ' Fills a table named "Customer" with one row per customer to process. With no rows
            ' the loop is skipped, and the commit keeps only the delete.
            AccumulateObj.Select_Customer_by_Promotion_for_Purchase(MyDs)
            ' Maximum equals the row count and Value rises by one per finished customer, so Value
            ' never passes Maximum.
            progress.Maximum = MyDs.Tables("Customer").Rows.Count
            progress.Value = 0
            'loop Customer
            For Each DR In MyDs.Tables("Customer").Rows
                ' The return values of the four header lookups are not tested. Whatever header
                ' each ByRef call leaves goes on to Create_Purchase and to the matching
                ' calculator.
                xCustNo = CV.String(DR("CustNo"))
                'ดึงโปรโมชั่น Header
                'หา PUI PromotionCode
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(rPromHeader_PUI, "PUI", xCustNo)
                'หา PUG PromotionCode
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(rPromHeader_PUG, "PUG", xCustNo)
                'หา POI PromotionCode
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(rPromHeader_POI, "POI", xCustNo)
                'หา POG PromotionCode
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(rPromHeader_POG, "POG", xCustNo)

                'loop Purchase Data เอามา แยก Promotion แล้ว Accumulate
                Threading.Thread.Sleep(500)
                ' All four purchase sets are built before any calculator runs. The calculators
                ' read purchase rows back through Select_Purchase and Get_Purchase, so this order
                ' has to be kept.
                Result = Create_Purchase(AccumulateObj, xCustNo, rPromHeader_PUI)
                If Result = False Then Exit Try
                Result = Create_Purchase(AccumulateObj, xCustNo, rPromHeader_PUG)
                If Result = False Then Exit Try
                Result = Create_Purchase(AccumulateObj, xCustNo, rPromHeader_POI)
                If Result = False Then Exit Try
                Result = Create_Purchase(AccumulateObj, xCustNo, rPromHeader_POG)
                If Result = False Then Exit Try

                Threading.Thread.Sleep(500)
                ' Discount calculators run before point calculators, each with its own promotion
                ' header. The first False, including one caused by cancellation, abandons every
                ' customer processed so far, because the commit is never reached.
                Result = PUI(AccumulateObj, xCustNo, rPromHeader_PUI)
                If Result = False Then Exit Try
                Threading.Thread.Sleep(500)
                Result = PUG(AccumulateObj, xCustNo, rPromHeader_PUG)
                If Result = False Then Exit Try
                Threading.Thread.Sleep(500)
                Result = POI(AccumulateObj, xCustNo, rPromHeader_POI)
                If Result = False Then Exit Try
                Threading.Thread.Sleep(500)
                Result = POG(AccumulateObj, xCustNo, rPromHeader_POG)
                If Result = False Then Exit Try

                'Call Function Accumulate
                progress.Value += 1
                ' Processes pending window messages so the progress bar repaints and a cancel
                ' click can reach UserCancel between customers.
                Application.DoEvents()
            Next

            ' The commit happens once, after the last customer, so a failure on any customer
            ' discards the work of all of them.
            AccumulateObj.COMMIT_TRANS()

            ' The progress bar is reset only on the success path. After a failure it keeps the
            ' count it reached.
            progress.Value = 0
            progress.Update()

        Catch ex As Exception
            ' The helpers catch their own exceptions and return False. This Catch handles
            ' exceptions that reach this method from calls not wrapped in a helper's own Try, such
            ' as the customer select or the header lookups.
            AccumulateObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Generate_Accumulate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Covers the Exit Try paths, where no Catch ran. Whether a second rollback happens
            ' after the Catch depends on what Exist_Transaction reports once ROLLBACK_TRANS has
            ' run.
            If AccumulateObj.Exist_Transaction Then
                AccumulateObj.ROLLBACK_TRANS()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same rebuild as the progress-only overload, plus phase text in labelwork and an outcome
    ''' written into result_info. Because result_info is passed ByRef and also returned, the caller
    ''' sees the outcome both ways.
    ''' </summary>
    Friend Shared Function Generate_Accumulate_by_Customer(ByRef result_info As ResultInfo, ByRef progress As ProgressBar, ByRef labelwork As Label) As ResultInfo
        Dim AccumulateObj As New Accumulate
        Dim PromotionObj As New Promotion
        Dim MyDs As DataSet
        Dim DR As DataRow
        Dim xCustNo As String = ""
        Dim PurchaseItem As Accumulate.PURCHASE = Nothing

        Dim rPromHeader_PUI As Promotion.PromotionHeader = Nothing
        Dim rPromHeader_PUG As Promotion.PromotionHeader = Nothing
        Dim rPromHeader_POI As Promotion.PromotionHeader = Nothing
        Dim rPromHeader_POG As Promotion.PromotionHeader = Nothing

        AccumulateObj.BEGIN_TRANS()
        Try
            ' The text is painted only when window messages are processed. That happens at
            ' Application.DoEvents at the end of each customer and inside the helpers' loops, so
            ' some phases may never appear on screen.
            labelwork.Text = "Prepare data..."
            Threading.Thread.Sleep(500)
            labelwork.Text = "DELETE FROM purchase data..."
            Threading.Thread.Sleep(500)
            ' Same order as the other overload: purchase rows are cleared before any customer is
            ' rebuilt.
            Result = AccumulateObj.Delete_Purchase
            If Result = False Then Exit Try

            labelwork.Text = "Create purchase data..."
            Threading.Thread.Sleep(500)
            'loop เอา Customer ที่จะทำการ Accumulate ออกมาเป็น List of Customer
            'Select PurchaseData Customer by Promotion
            MyDs = New DataSet
            AccumulateObj.Select_Customer_by_Promotion_for_Purchase(MyDs)
            progress.Maximum = MyDs.Tables("Customer").Rows.Count
            progress.Value = 0
            'loop Customer
            For Each DR In MyDs.Tables("Customer").Rows
                xCustNo = CV.String(DR("CustNo"))
                'ดึงโปรโมชั่น Header
                'หา PUI PromotionCode
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(rPromHeader_PUI, "PUI", xCustNo)
                'หา PUG PromotionCode
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(rPromHeader_PUG, "PUG", xCustNo)
                'หา POI PromotionCode
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(rPromHeader_POI, "POI", xCustNo)
                'หา POG PromotionCode
                Result = PromotionObj.Get_Promotion_Header_by_CustProm(rPromHeader_POG, "POG", xCustNo)

                'loop Purchase Data เอามา แยก Promotion แล้ว Accumulate
                labelwork.Text = "Create purchase data...  " & xCustNo
                ' Five half-second sleeps per customer, as in the other overload, and each blocks
                ' the label and the progress bar from repainting.
                Threading.Thread.Sleep(500)
                Result = Create_Purchase(AccumulateObj, xCustNo, rPromHeader_PUI)
                If Result = False Then Exit Try
                Result = Create_Purchase(AccumulateObj, xCustNo, rPromHeader_PUG)
                If Result = False Then Exit Try
                Result = Create_Purchase(AccumulateObj, xCustNo, rPromHeader_POI)
                If Result = False Then Exit Try
                Result = Create_Purchase(AccumulateObj, xCustNo, rPromHeader_POG)
                If Result = False Then Exit Try

                Threading.Thread.Sleep(500)
                Result = PUI(AccumulateObj, xCustNo, rPromHeader_PUI)
                If Result = False Then Exit Try
                Threading.Thread.Sleep(500)
                Result = PUG(AccumulateObj, xCustNo, rPromHeader_PUG)
                If Result = False Then Exit Try
                Threading.Thread.Sleep(500)
                Result = POI(AccumulateObj, xCustNo, rPromHeader_POI)
                If Result = False Then Exit Try
                Threading.Thread.Sleep(500)
                Result = POG(AccumulateObj, xCustNo, rPromHeader_POG)
                If Result = False Then Exit Try

                'Call Function Accumulate
                progress.Value += 1
                Application.DoEvents()
            Next

            ' The success fields are set only after COMMIT_TRANS returns. ErrorText is cleared so
            ' a caller that reuses the structure does not keep an older message.
            AccumulateObj.COMMIT_TRANS()
            result_info.Success = True
            result_info.SuccessText = "Success"
            result_info.ErrorText = ""

        Catch ex As Exception
            AccumulateObj.ROLLBACK_TRANS()
            ' ErrorText takes the exception message here. On the Exit Try path only Success and
            ' SuccessText change, so ErrorText keeps whatever the caller passed in.
            result_info.Success = False
            result_info.SuccessText = "Fail"
            result_info.ErrorText = ex.Message
            MessageBox.Show(ex.Message, "Generate_Accumulate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Reached after any Exit Try, when a helper returned False or the user cancelled. The
            ' open transaction is rolled back and the outcome is marked Fail without an error
            ' text.
            If AccumulateObj.Exist_Transaction Then
                AccumulateObj.ROLLBACK_TRANS()
                result_info.Success = False
                result_info.SuccessText = "Fail"
            End If
        End Try
        Return result_info
    End Function

    ''' <summary>
    ''' Builds the stored purchase rows for one customer and one promotion header by summing that
    ''' customer's transactions per ItemCode. Each transaction row updates the current PURCHASE
    ''' record and saves it at once, so an item is saved once per contributing row and the last save
    ''' carries the final totals. Returns the shared Result: True after all rows, False on a failed
    ''' save, a cancel or an exception.
    ''' </summary>
    Friend Shared Function Create_Purchase(ByRef AccumulateObj As Accumulate, ByVal CustNo As String, ByVal rPH As Promotion.PromotionHeader) As Boolean


        Dim MyDs As New DataSet
        Dim PurchaseItem As Accumulate.PURCHASE = Nothing
        Dim DR As DataRow
        Dim TransacType, ItemCode As String
        Dim Qty As Integer
        Dim Amount As Double
        Dim LastItemCode As String = ""
        Try
            MyDs = New DataSet
            ' PUI and POI read transactions through the item query, PUG and POG through the group
            ' query. For any other PromType no "Transac" table is created, so Tables("Transac") is
            ' Nothing and the loop raises an exception that the Catch turns into False.
            Select Case rPH.PromType.ToUpper
                Case "PUI", "POI"
                    AccumulateObj.Select_Transac_Purchase_I(MyDs, rPH.PromType, rPH.PromNo, rPH.Alway, rPH.StartDate, rPH.EndDate, CustNo)
                Case "PUG", "POG"
                    AccumulateObj.Select_Transac_Purchase_G(MyDs, rPH.PromType, rPH.PromNo, rPH.Alway, rPH.StartDate, rPH.EndDate, CustNo)
            End Select

            'loop รวม qty ตาม product
            For Each DR In MyDs.Tables("Transac").Rows
                ItemCode = CV.String(DR("ItemCode"))
                TransacType = CV.String(DR("TransacType"))
                Qty = CV.Integer(DR("Qty"))
                Amount = CV.Double(DR("Amount"))
                ' Consecutive rows with the same ItemCode share one record, and a new code fetches
                ' a fresh one. Example, starting from zero totals: rows A type 3 Qty 5 Amount 100,
                ' A type 4 Qty 2 Amount 40, B type 3 Qty 1 Amount 10. A is saved twice (5/100,
                ' then 3/60) and B once (1/10). The grouping therefore follows the order in which
                ' the query returns rows.
                If ItemCode <> LastItemCode Then
                    PurchaseItem = Nothing
                    AccumulateObj.Get_Purchase(PurchaseItem, rPH.PromType, rPH.PromNo, CustNo, ItemCode)
                    LastItemCode = ItemCode
                End If

                ' Type "3" adds and type "4" subtracts. A row of any other type leaves the totals
                ' unchanged but is still saved.
                Select Case TransacType
                    Case "3"   'เพิ่ม qty
                        PurchaseItem.Qty += Qty
                        PurchaseItem.Amount += Amount
                    Case "4"   'ลด qty
                        PurchaseItem.Qty -= Qty
                        PurchaseItem.Amount -= Amount
                End Select

                ' Discount and point fields are zeroed on every save. Afterwards PUI and PUG write
                ' discounts and POI and POG write points into these rows.
                PurchaseItem.ItemDisc = 0
                PurchaseItem.DiscPerAmt = 0
                PurchaseItem.DiscBaht = 0
                PurchaseItem.DiscLevel1 = 0
                PurchaseItem.DiscLevel2 = 0
                PurchaseItem.DiscLevel3 = 0
                PurchaseItem.ItemPoint = 0
                ' IsRecord takes the save result before the next row of the same item reuses this
                ' record.
                Result = AccumulateObj.Save_Purchase(PurchaseItem)
                PurchaseItem.IsRecord = Result
                If Result = False Then
                    Result = False
                    Exit Try
                End If
                ' Checked after each saved row, so a cancel stops within one row and the caller
                ' then exits and rolls back.
                If _user_cancel Then
                    Result = False
                    Exit Try
                End If

                Application.DoEvents()
            Next
            ' Also reached when the Transac table has no rows, so a customer with no transactions
            ' still counts as success.
            Result = True

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Create_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Per-item discount calculator for one customer and the header passed in. For each stored
    ''' purchase row it finds the promotion item and a matching step, and computes the discount with
    ''' Promotion_StepDiscount. It writes that discount onto the purchase row with Update_Purchase_I
    ''' and records free goods with Promotion_StepFree. The discounts and amounts of qualifying
    ''' items are summed and saved once in AccumulateDiscount when the discount total is positive.
    ''' </summary>
    Friend Shared Function PUI(ByRef AccumulateObj As Accumulate, ByVal CustNo As String, ByVal rPUIH As Promotion.PromotionHeader) As Boolean
        Dim MyDs As DataSet
        Dim PromotionObj As New Promotion
        Dim TotalDiscount As Single = 0

        ' These three records are reused across purchase rows. The Get_ calls refill item and step
        ' ByRef on each row, and only rows whose lookups set IsRecord go on.
        Dim rPromItem As New Promotion.PromotionItem
        Dim rPromStep As New Promotion.PromotionStep
        Dim rPromDisc As New Promotion.PromotionDisc

        Try

            ' One PURCHASE record is reused for every qualifying row. Its key and discount fields
            ' are all reassigned before each update, so no value carries over from the previous
            ' item.
            Dim rPurchase As New Accumulate.PURCHASE
            'loop Purchase เพื่อ ค้น Promotion Detail (Item และ Step) 
            Dim DR As DataRow
            Dim xItemCode As String = ""
            Dim xQty As Integer = 0
            Dim xAmount As Single = 0
            Dim rAccDisc As New Accumulate.AccumulateDiscount
            Dim TotalAmount As Double = 0

            MyDs = New DataSet
            ' Reads the rows Create_Purchase just built for this customer and promotion into the
            ' "Purchase" table.
            AccumulateObj.Select_Purchase(MyDs, rPUIH.PromType, rPUIH.PromNo, CustNo)
            TotalDiscount = 0
            For Each DR In MyDs.Tables("Purchase").Rows
                xItemCode = CV.String(DR("ItemCode"))
                xQty = CV.Integer(DR("Qty"))
                xAmount = CV.Single(DR("Amount"))

                PromotionObj.Get_PromotionItem(rPromItem, rPUIH.PromType, rPUIH.PromNo, xItemCode)    'หา PROM PUI Item
                If rPromItem.IsRecord Then
                    ' The step lookup only decides whether the row qualifies.
                    ' Promotion_StepDiscount reads the step rows again itself to compute the
                    ' amount.
                    PromotionObj.Get_PromotionStep(rPromStep, rPromItem, xQty, xAmount)
                    If rPromStep.IsRecord Then
                        rPromDisc = Promotion_StepDiscount(PromotionObj, rPromItem, xQty, xAmount)
                        ' Only qualifying items add to either total. Example: item A Amount 500
                        ' with discount 50 and item B Amount 300 with discount 20 give
                        ' TotalDiscount 70 and TotalAmount 800. An item with no matching step adds
                        ' to neither.
                        TotalDiscount += rPromDisc.AllDisc
                        TotalAmount += xAmount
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
                        ' The update's return value is replaced by that of Promotion_StepFree, so
                        ' Result keeps only the free-item outcome of the last qualifying row.
                        Result = AccumulateObj.Update_Purchase_I(rPurchase)
                        Result = Promotion_StepFree(AccumulateObj, rPUIH, rPromItem, CustNo, xQty, xAmount)

                    End If

                End If

                If _user_cancel Then
                    Result = False
                    Exit Try
                End If

                Application.DoEvents()
            Next

            'Save AccumulateDiscount
            If TotalDiscount > 0 Then
                ' The existing record is read first so that its UseDiscAmt, the part already used,
                ' survives the rebuild.
                AccumulateObj.Get_AccumulateDiscount(rAccDisc, rPUIH.PromType, rPUIH.PromNo, CustNo)
                rAccDisc.TotalAmount = TotalAmount
                rAccDisc.DiscAmt = TotalDiscount
                ' Example: a new DiscAmt of 150 with a stored UseDiscAmt of 40 gives
                ' BalanceDiscAmt 110.
                rAccDisc.BalanceDiscAmt = rAccDisc.DiscAmt - rAccDisc.UseDiscAmt
                ' The use period and budget fields come from the header's Use* and Budget values.
                ' They are not the StartDate and EndDate that Create_Purchase used to select
                ' transactions.
                rAccDisc.Alway = rPUIH.UseAlway
                rAccDisc.StartDate = rPUIH.UseStartDate
                rAccDisc.EndDate = rPUIH.UseEndDate
                rAccDisc.BudgetCode = rPUIH.Budget.BudgetCode
                rAccDisc.AccountCode = rPUIH.Budget.AccountCode
                rAccDisc.SubAccountCode = rPUIH.Budget.SubAccountCode
                rAccDisc.CostCenterCode = rPUIH.Budget.CostCenterCode
                Result = AccumulateObj.Save_AccumulateDiscount(rAccDisc)
            End If

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "PUI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' When TotalDiscount is 0 nothing is saved, and the returned Result is whatever the last
        ' update, the last free-goods call or an earlier call left.
        Return Result
    End Function

    ''' <summary>
    ''' Group discount calculator. A group qualifies only if every listed item reached its
    ''' MinimumOrder and at least MinimumSKU items have a positive amount; a group with no item rows
    ''' never qualifies. For a qualifying group it computes the discount from the summed quantity
    ''' (or big-unit quantity) and amount, and writes the group figures onto each item's purchase
    ''' row. It then records the group's free goods, and saves the discounts of all qualifying
    ''' groups once in AccumulateDiscount.
    ''' </summary>
    Friend Shared Function PUG(ByRef AccumulateObj As Accumulate, ByVal CustNo As String, ByVal rPUGH As Promotion.PromotionHeader) As Boolean
        'ต้อง Accumulate เป็น Group
        Dim PromotionObj As New Promotion
        Dim ProductObj As New Product
        Dim rPromItem As New Promotion.PromotionItem
        Dim rPromStep As New Promotion.PromotionStep
        Dim rPromDisc As New Promotion.PromotionDisc
        Try
            Dim DS As DataSet
            Dim DR As Object
            Dim DR1 As Object
            'Select Promotion Group ของ Promcode VS Group item ชื่อตาราง PromGroup
            DS = New DataSet
            ' One row per group of this promotion, and each group is tested and priced on its own.
            PromotionObj.Select_PromotionGroup(DS, rPUGH.PromType, rPUGH.PromNo)
            Dim SumGroupAmount As Double = 0
            Dim TotalDiscount As Double = 0

            For Each DR In DS.Tables("PromGroup").Rows
                'Select Accumulate by Prom Group
                Dim GroupCode As String = CV.String(DR.Item("PromCode"))        'GroupCode 
                Dim MinimumSKU As Integer = CV.Integer(DR.Item("MinimumSKU"))   'GroupMinSKU
                ' BigUnit = 1 switches both the step lookup and the discount to quantities counted
                ' in big units.
                Dim BigUnit As Short = CV.Bit(DR.Item("BigUnit"))               'Flag Big Unit
                Dim EqualPackSize As Short = CV.Bit(DR.Item("EqualPackSize"))   'Flag EqualPackSize
                Dim ActiveSKU As Short = 0                                      'SumSKU
                Dim Active As Boolean = False
                Dim SumBigQty As Integer = 0
                Dim SumGroupQty As Integer = 0  'Sum Qty รวม ของทุกสินค้า
                Dim SumAmount As Single = 0

                Dim ItemCode As String      'ของที่ซื้อ
                Dim MinimumOrder As Integer 'Min สั่งซื้อ
                Dim SumQty As Integer       'Sum ยอดซื้อ
                Dim SumUnitFactor As Single
                Dim BigQty As Int32
                Dim TotalAmount As Single
                Dim BigUnitFactor As Single
                Try
                    ' Clears the previous group's items so the select fills only this group's. On
                    ' the first group the table does not exist yet, Tables returns Nothing, and
                    ' the empty Catch absorbs the resulting exception.
                    DS.Tables("PromGroupItem").Clear()
                Catch ex As Exception

                End Try
                ' Fills "PromGroupItem" for this customer and group. Each row gives ItemCode,
                ' MinimumOrder, SumQty and SumAmount.
                PromotionObj.Select_PromGroupItem_for_Accumulate(DS, CustNo, GroupCode)
                For Each DR1 In DS.Tables("PromGroupItem").Rows
                    ItemCode = CV.String(DR1.Item("ItemCode"))
                    MinimumOrder = CV.Integer(DR1.Item("MinimumOrder"))
                    SumQty = CV.Integer(DR1.Item("SumQty"))
                    TotalAmount = CV.Double(DR1.Item("SumAmount"))
                    ' The first item below its MinimumOrder marks the whole group inactive and
                    ' stops the scan. An item that meets its minimum but has SumAmount 0 keeps the
                    ' group active yet adds nothing to the SKU count or the sums. Example:
                    ' MinimumSKU 2, item A (Qty 6, min 2, amount 120) and item B (Qty 3, min 2,
                    ' amount 0) give Active True but ActiveSKU 1, so the group fails.
                    If SumQty >= MinimumOrder Then
                        Active = True
                        If TotalAmount > 0 Then
                            ActiveSKU += 1
                            If BigUnit = 1 Then
                                BigUnitFactor = ProductObj.Get_BigUnitFactor(ItemCode)
                                ' Example: SumQty 25 with a big unit factor of 12 gives 25 \ 12 =
                                ' 2 big units, and the remaining piece is dropped.
                                If BigUnitFactor > 0 Then BigQty = SumQty \ BigUnitFactor
                                SumBigQty += BigQty
                            End If
                            SumGroupQty += SumQty
                            SumAmount += TotalAmount
                        End If

                    Else
                        Active = False
                        Exit For
                    End If
                    Application.DoEvents()
                Next

                'กรณีสินค้าครบ
                If Active AndAlso ActiveSKU >= MinimumSKU Then
                    ' The promotion item is looked up by GroupCode, not by an item code.
                    PromotionObj.Get_PromotionItem(rPromItem, rPUGH.PromType, rPUGH.PromNo, GroupCode)
                    If rPromItem.IsRecord Then
                        If BigUnit = 1 Then
                            ' BigUnit decides which quantity selects the step and drives the
                            ' discount: SumBigQty in big units or SumGroupQty in pieces. SumAmount
                            ' is used in both cases.
                            PromotionObj.Get_PromotionStep_BigUnit(rPromStep, rPromItem, SumBigQty, SumAmount)
                        Else
                            PromotionObj.Get_PromotionStep(rPromStep, rPromItem, SumGroupQty, SumAmount)
                        End If
                        If rPromStep.IsRecord Then
                            If BigUnit = 1 Then
                                rPromDisc = Promotion_StepDiscount(PromotionObj, rPromItem, SumBigQty, SumAmount)
                                TotalDiscount += rPromDisc.AllDisc
                            Else
                                rPromDisc = Promotion_StepDiscount(PromotionObj, rPromItem, SumGroupQty, SumAmount)
                                TotalDiscount += rPromDisc.AllDisc
                            End If


                            ' Only qualifying groups add to SumGroupAmount, which becomes the
                            ' TotalAmount of the saved discount.
                            SumGroupAmount += SumAmount

                            ' Second pass over the same item rows, which stay in the table until
                            ' the next group's Clear.
                            For Each DR1 In DS.Tables("PromGroupItem").Rows
                                ItemCode = CV.String(DR1.Item("ItemCode"))
                                Dim rPurchase As New Accumulate.PURCHASE
                                AccumulateObj.Get_Purchase(rPurchase, CustNo, rPUGH.PromType, rPUGH.PromNo, ItemCode)
                                If rPurchase.IsRecord Then
                                    Dim ItemDisc As Single
                                    Dim DiscBaht As Single
                                    Dim ItemUnitFactor As Single = 0
                                    Dim ItemDiscPoint As Single = 0

                                    Select Case rPromItem.BreakBy.ToUpper
                                        Case "Q"    'Qty
                                            ItemUnitFactor = ProductObj.Get_UnitFactor(rPurchase.ItemCode, rPurchase.Qty)
                                            If rPromItem.DiscFor.ToUpper = "P" Then
                                                ItemDisc = rPromDisc.DiscPerAmt / SumAmount * rPurchase.Amount
                                                If BigUnit = 1 Then
                                                    ItemDisc += rPromDisc.DiscBaht / SumBigQty * (rPurchase.Qty \ ItemUnitFactor)
                                                    DiscBaht = rPromDisc.DiscBaht / SumBigQty * (rPurchase.Qty \ ItemUnitFactor)
                                                Else
                                                    ItemDisc += rPromDisc.DiscBaht / SumGroupQty * rPurchase.Qty
                                                    DiscBaht = rPromDisc.DiscBaht / SumGroupQty * rPurchase.Qty
                                                End If

                                            Else
                                                If BigUnit = 1 Then
                                                    ItemDisc = rPromDisc.DiscBaht / SumBigQty * (rPurchase.Qty \ ItemUnitFactor)
                                                    DiscBaht = rPromDisc.DiscBaht / SumBigQty * (rPurchase.Qty \ ItemUnitFactor)
                                                Else
                                                    ItemDisc = rPromDisc.AllDisc / SumGroupQty * rPurchase.Qty
                                                    DiscBaht = rPromDisc.DiscBaht / SumGroupQty * rPurchase.Qty
                                                End If
                                                ItemDisc += rPromDisc.DiscPerAmt / SumAmount * rPurchase.Amount
                                            End If
                                        Case "A"   'Amount
                                            ItemDisc = rPromDisc.AllDisc / SumAmount * rPurchase.Amount
                                            DiscBaht = rPromDisc.DiscBaht / SumAmount * rPurchase.Amount
                                        Case Else
                                    End Select
                                End If
                                ' Every item row of the group is written with the group-level
                                ' figures of rPromDisc. The update runs whether or not
                                ' Get_Purchase set IsRecord.
                                rPurchase.ItemDisc = rPromDisc.AllDisc
                                rPurchase.DiscPerAmt = rPromDisc.DiscPerAmt
                                rPurchase.DiscBaht = rPromDisc.DiscBaht
                                rPurchase.DiscLevel1 = rPromDisc.DiscLevel1
                                rPurchase.DiscLevel2 = rPromDisc.DiscLevel2
                                rPurchase.DiscLevel3 = rPromDisc.DiscLevel3
                                rPurchase.ItemPoint = 0
                                Result = AccumulateObj.Update_Purchase_G(rPurchase)
                            Next

                            ' Free goods are granted once per group, from the same quantity that
                            ' selected the step.
                            If BigUnit = 1 Then
                                Result = Promotion_StepFree(AccumulateObj, rPUGH, rPromItem, CustNo, SumBigQty, SumAmount)
                            Else
                                Result = Promotion_StepFree(AccumulateObj, rPUGH, rPromItem, CustNo, SumGroupQty, SumAmount)
                            End If

                        End If
                    End If
                End If

                ' Cancel is checked once per group, after that group's items have been written.
                If _user_cancel Then
                    Result = False
                    Exit Try
                End If

                Application.DoEvents()
            Next

            'Save AccumulateDiscount
            If TotalDiscount > 0 Then
                Dim rAccDisc As New Accumulate.AccumulateDiscount
                AccumulateObj.Get_AccumulateDiscount(rAccDisc, rPUGH.PromType, rPUGH.PromNo, CustNo)
                ' Same save as in PUI: the existing record is read so UseDiscAmt survives, and the
                ' balance is recomputed from the new group total.
                rAccDisc.TotalAmount = SumGroupAmount
                rAccDisc.DiscAmt = TotalDiscount
                rAccDisc.BalanceDiscAmt = rAccDisc.DiscAmt - rAccDisc.UseDiscAmt
                rAccDisc.Alway = rPUGH.UseAlway
                rAccDisc.StartDate = rPUGH.UseStartDate
                rAccDisc.EndDate = rPUGH.UseEndDate
                rAccDisc.BudgetCode = rPUGH.Budget.BudgetCode
                rAccDisc.AccountCode = rPUGH.Budget.AccountCode
                rAccDisc.SubAccountCode = rPUGH.Budget.SubAccountCode
                rAccDisc.CostCenterCode = rPUGH.Budget.CostCenterCode
                Result = AccumulateObj.Save_AccumulateDiscount(rAccDisc)
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "PUG", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Per-item point calculator built like PUI. Each stored purchase row with a matching promotion
    ''' item and step gets points from Promotion_StepPoint, which Update_Point_I writes onto the
    ''' row. The points and amounts of qualifying items are summed and saved once in AccumulatePoint
    ''' when the point total is positive. No free goods are recorded here.
    ''' </summary>
    Friend Shared Function POI(ByRef AccumulateObj As Accumulate, ByVal CustNo As String, ByVal rPOIH As Promotion.PromotionHeader) As Boolean
        Dim MyDs As DataSet
        Dim PromotionObj As New Promotion
        Dim TotalPoint As Single = 0

        Dim rPromItem As New Promotion.PromotionItem
        Dim rPromStep As New Promotion.PromotionStep
        Dim rPromDisc As New Promotion.PromotionDisc

        Try

            Dim rPurchase As New Accumulate.PURCHASE
            'loop Purchase เพื่อ ค้น Promotion Detail (Item และ Step) 
            Dim DR As DataRow
            Dim xItemCode As String = ""
            Dim xQty As Integer = 0
            Dim xAmount As Single = 0
            Dim rAccPoint As New Accumulate.AccumulatePoint
            Dim TotalAmount As Double = 0

            MyDs = New DataSet
            ' Reads the purchase rows Create_Purchase built for this customer and the POI header.
            AccumulateObj.Select_Purchase(MyDs, rPOIH.PromType, rPOIH.PromNo, CustNo)
            TotalPoint = 0
            For Each DR In MyDs.Tables("Purchase").Rows
                xItemCode = CV.String(DR("ItemCode"))
                xQty = CV.Integer(DR("Qty"))
                xAmount = CV.Single(DR("Amount"))

                PromotionObj.Get_PromotionItem(rPromItem, rPOIH.PromType, rPOIH.PromNo, xItemCode)    'หา PROM POI Item
                If rPromItem.IsRecord Then
                    PromotionObj.Get_PromotionStep(rPromStep, rPromItem, xQty, xAmount)
                    If rPromStep.IsRecord Then
                        ' Only the Point field of the returned record is used, since
                        ' Promotion_StepPoint sets every discount field to 0.
                        rPromDisc = Promotion_StepPoint(PromotionObj, rPromItem, xQty, xAmount)
                        TotalPoint += rPromDisc.Point
                        TotalAmount += xAmount
                        rPurchase.IsRecord = True
                        rPurchase.PromType = rPOIH.PromType
                        rPurchase.PromNo = rPOIH.PromNo
                        rPurchase.CustNo = CustNo
                        rPurchase.ItemCode = xItemCode
                        ' Only the keys and ItemPoint are assigned, so the discount fields of this
                        ' reused record stay at their defaults.
                        rPurchase.ItemPoint = rPromDisc.Point
                        Result = AccumulateObj.Update_Point_I(rPurchase)
                    End If

                End If

                If _user_cancel Then
                    Result = False
                    Exit Try
                End If

                Application.DoEvents()
            Next

            'Save AccumulatePoint
            If TotalPoint > 0 Then
                ' The existing point record is read first so that UsePoint, the part already used,
                ' survives the rebuild.
                AccumulateObj.Get_AccumulatePoint(rAccPoint, rPOIH.PromType, rPOIH.PromNo, CustNo)
                rAccPoint.TotalAmount = TotalAmount
                rAccPoint.Point = TotalPoint
                ' Example: a new Point total of 120 with a stored UsePoint of 30 gives
                ' BalancePoint 90.
                rAccPoint.BalancePoint = rAccPoint.Point - rAccPoint.UsePoint
                rAccPoint.Alway = rPOIH.UseAlway
                rAccPoint.StartDate = rPOIH.UseStartDate
                rAccPoint.EndDate = rPOIH.UseEndDate
                rAccPoint.BudgetCode = rPOIH.Budget.BudgetCode
                rAccPoint.AccountCode = rPOIH.Budget.AccountCode
                rAccPoint.SubAccountCode = rPOIH.Budget.SubAccountCode
                rAccPoint.CostCenterCode = rPOIH.Budget.CostCenterCode
                Result = AccumulateObj.Save_AccumulatePoint(rAccPoint)
            End If

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "POI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Group point calculator that qualifies groups and picks steps exactly as PUG does. A
    ''' qualifying group's points come from Promotion_StepPoint on the group totals. They are shared
    ''' out to the group's items by amount and quantity, and Update_Point_G writes each share into
    ''' ItemPoint. The points and amounts of qualifying groups are summed and saved once in
    ''' AccumulatePoint when positive.
    ''' </summary>
    Friend Shared Function POG(ByRef AccumulateObj As Accumulate, ByVal CustNo As String, ByVal rPOGH As Promotion.PromotionHeader) As Boolean
        'ต้อง Accumulate เป็น Group
        Dim PromotionObj As New Promotion
        Dim ProductObj As New Product
        Dim rPromItem As New Promotion.PromotionItem
        Dim rPromStep As New Promotion.PromotionStep
        Dim rPromDisc As New Promotion.PromotionDisc
        Try
            Dim DS As DataSet
            Dim DR As Object
            Dim DR1 As Object
            'Select Promotion Group ของ Promcode VS Group item ชื่อตาราง PromGroup
            DS = New DataSet
            PromotionObj.Select_PromotionGroup(DS, rPOGH.PromType, rPOGH.PromNo)
            Dim SumGroupAmount As Double = 0
            Dim TotalPoint As Double = 0

            For Each DR In DS.Tables("PromGroup").Rows
                'Select Accumulate by Prom Group
                Dim GroupCode As String = CV.String(DR.Item("PromCode"))        'GroupCode 
                Dim MinimumSKU As Integer = CV.Integer(DR.Item("MinimumSKU"))   'GroupMinSKU
                Dim BigUnit As Short = CV.Bit(DR.Item("BigUnit"))               'Flag Big Unit
                Dim EqualPackSize As Short = CV.Bit(DR.Item("EqualPackSize"))   'Flag EqualPackSize
                Dim ActiveSKU As Short = 0                                      'SumSKU
                Dim Active As Boolean = False
                Dim SumBigQty As Integer = 0
                Dim SumGroupQty As Integer = 0  'Sum Qty รวม ของทุกสินค้า
                Dim SumAmount As Single = 0

                Dim ItemCode As String      'ของที่ซื้อ
                Dim MinimumOrder As Integer 'Min สั่งซื้อ
                Dim SumQty As Integer       'Sum ยอดซื้อ
                Dim SumUnitFactor As Single
                Dim BigQty As Int32
                Dim TotalAmount As Single
                Dim BigUnitFactor As Single
                Try
                    DS.Tables("PromGroupItem").Clear()
                Catch ex As Exception

                End Try
                ' Same per-group item select and minimum-order checks as in PUG, with the same
                ' rules for Active and ActiveSKU.
                PromotionObj.Select_PromGroupItem_for_Accumulate(DS, CustNo, GroupCode)
                For Each DR1 In DS.Tables("PromGroupItem").Rows
                    ItemCode = CV.String(DR1.Item("ItemCode"))
                    MinimumOrder = CV.Integer(DR1.Item("MinimumOrder"))
                    SumQty = CV.Integer(DR1.Item("SumQty"))
                    TotalAmount = CV.Double(DR1.Item("SumAmount"))
                    If SumQty >= MinimumOrder Then
                        Active = True
                        If TotalAmount > 0 Then
                            ActiveSKU += 1
                            If BigUnit = 1 Then
                                BigUnitFactor = ProductObj.Get_BigUnitFactor(ItemCode)
                                If BigUnitFactor > 0 Then BigQty = SumQty \ BigUnitFactor
                                SumBigQty += BigQty
                            End If
                            SumGroupQty += SumQty
                            SumAmount += TotalAmount
                        End If

                    Else
                        Active = False
                        Exit For
                    End If
                    Application.DoEvents()
                Next

                'กรณีสินค้าครบ
                If Active AndAlso ActiveSKU >= MinimumSKU Then
                    ' Reached only when every item met its minimum and ActiveSKU reached
                    ' MinimumSKU. The promotion item is keyed by GroupCode.
                    PromotionObj.Get_PromotionItem(rPromItem, rPOGH.PromType, rPOGH.PromNo, GroupCode)
                    If rPromItem.IsRecord Then
                        If BigUnit = 1 Then
                            PromotionObj.Get_PromotionStep_BigUnit(rPromStep, rPromItem, SumBigQty, SumAmount)
                        Else
                            PromotionObj.Get_PromotionStep(rPromStep, rPromItem, SumGroupQty, SumAmount)
                        End If
                        If rPromStep.IsRecord Then
                            If BigUnit = 1 Then
                                rPromDisc = Promotion_StepPoint(PromotionObj, rPromItem, SumBigQty, SumAmount)
                                TotalPoint += rPromDisc.Point
                            Else
                                rPromDisc = Promotion_StepPoint(PromotionObj, rPromItem, SumGroupQty, SumAmount)
                                TotalPoint += rPromDisc.Point
                            End If


                            SumGroupAmount += SumAmount

                            ' Second pass writes each item's share of the group points. How the
                            ' share is computed depends on the promotion item's BreakBy and
                            ' DiscFor.
                            For Each DR1 In DS.Tables("PromGroupItem").Rows
                                ItemCode = CV.String(DR1.Item("ItemCode"))
                                Dim rPurchase As New Accumulate.PURCHASE
                                Dim ItemDisc As Single
                                AccumulateObj.Get_Purchase(rPurchase, CustNo, rPOGH.PromType, rPOGH.PromNo, ItemCode)
                                If rPurchase.IsRecord Then
                                    Dim ItemUnitFactor As Single = 0
                                    Dim ItemDiscPoint As Single = 0

                                    ' BreakBy "A" shares by amount only, while BreakBy "Q" adds an
                                    ' amount share and a quantity share (in big units when BigUnit
                                    ' = 1). Example: group Point 50, SumAmount 1000, SumGroupQty
                                    ' 20, item Amount 200 and Qty 4 give 50/1000*200 = 10 by
                                    ' amount plus 50/20*4 = 10 by quantity, so ItemPoint is 20.
                                    Select Case rPromItem.BreakBy.ToUpper
                                        Case "Q"    'Qty
                                            ItemUnitFactor = ProductObj.Get_UnitFactor(rPurchase.ItemCode, rPurchase.Qty)
                                            If rPromItem.DiscFor.ToUpper = "P" Then
                                                ItemDisc = rPromDisc.Point / SumAmount * rPurchase.Amount
                                                If BigUnit = 1 Then
                                                    ItemDisc += rPromDisc.Point / SumBigQty * (rPurchase.Qty \ ItemUnitFactor)
                                                Else
                                                    ItemDisc += rPromDisc.Point / SumGroupQty * rPurchase.Qty
                                                End If
                                            Else
                                                If BigUnit = 1 Then
                                                    ItemDisc = rPromDisc.Point / SumBigQty * (rPurchase.Qty \ ItemUnitFactor)
                                                Else
                                                    ItemDisc = rPromDisc.Point / SumGroupQty * rPurchase.Qty
                                                End If
                                                ItemDisc += rPromDisc.Point / SumAmount * rPurchase.Amount
                                            End If
                                        Case "A"   'Amount
                                            ' Example: group Point 50, SumAmount 1000 and item
                                            ' Amount 250 give a share of 12.5.
                                            ItemDisc = rPromDisc.Point / SumAmount * rPurchase.Amount
                                        Case Else
                                    End Select
                                End If
                                ' ItemDisc is a Single holding this item's point share. It goes
                                ' into ItemPoint and is written for every item row of the group.
                                rPurchase.ItemPoint = ItemDisc
                                Result = AccumulateObj.Update_Point_G(rPurchase)
                            Next

                        End If
                    End If
                End If

                If _user_cancel Then
                    Result = False
                    Exit Try
                End If

                Application.DoEvents()
            Next

            'Save AccumulatePoint
            If TotalPoint > 0 Then
                ' Same save as in POI: the existing record is read so UsePoint survives, and
                ' BalancePoint is recomputed from the new group total.
                Dim rAccPoint As New Accumulate.AccumulatePoint
                AccumulateObj.Get_AccumulatePoint(rAccPoint, rPOGH.PromType, rPOGH.PromNo, CustNo)
                rAccPoint.TotalAmount = SumGroupAmount
                rAccPoint.Point = TotalPoint
                rAccPoint.BalancePoint = rAccPoint.Point - rAccPoint.UsePoint
                rAccPoint.Alway = rPOGH.UseAlway
                rAccPoint.StartDate = rPOGH.UseStartDate
                rAccPoint.EndDate = rPOGH.UseEndDate
                rAccPoint.BudgetCode = rPOGH.Budget.BudgetCode
                rAccPoint.AccountCode = rPOGH.Budget.AccountCode
                rAccPoint.SubAccountCode = rPOGH.Budget.SubAccountCode
                rAccPoint.CostCenterCode = rPOGH.Budget.CostCenterCode
                Result = AccumulateObj.Save_AccumulatePoint(rAccPoint)
            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "POG", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Turns a quantity and amount for one promotion item into a discount record. It first walks
    ''' the step rows, taking whole breaks greedily and adding each step's baht discount per break.
    ''' It then applies up to three cascading percentage levels from the single matching step.
    ''' AllDisc and DiscPerAmt hold money rounded to 2 places, while DiscLevel1 to 3 carry the
    ''' step's percentages.
    ''' </summary>
    Friend Shared Function Promotion_StepDiscount(ByRef PromotionObj As Promotion, _
                                                  ByVal rPromItem As Promotion.PromotionItem, ByVal Qty As Integer, _
                                                  ByVal Amount As Double) As Promotion.PromotionDisc



        Dim M, CL, m1, M2, M3 As Double
        Dim Disc, DiscL1, DiscL2, DiscL3 As Double
        Dim xQty, xMaxM As Integer
        Dim xAmount As Double
        Dim MyDs As New DataSet
        Dim DR As DataRow


        Dim xDiscLevel1, xDiscLevel2, xDiscLevel3, xDiscPerAmt, xDiscBaht As Double
        Dim xDiscPoint As Integer
        Dim xBreakQty, BreakCount As Integer
        Dim xBreakUnitFactor, xBreakAmount, UnitFactor As Double

        Dim BreakAmt, BreakQty As Double
        Dim rPromStep As New Promotion.PromotionStep
        Dim rPromDisc As New Promotion.PromotionDisc
        '-----------------------------------------
        xDiscLevel1 = 0
        xDiscLevel2 = 0
        xDiscLevel3 = 0
        xDiscPerAmt = 0
        xDiscBaht = 0
        xMaxM = 9999
        '-----------------------------------------
        xQty = Qty
        xAmount = Amount
        CL = 0
        M = 0
        '-----------------------------------------
        Try
            ' Fills "PromotionStep" with the step rows for this item. The walk below consumes
            ' quantity or amount in the order the rows are returned, so that order decides which
            ' breaks are taken.
            PromotionObj.Select_PromotionStep(MyDs, rPromItem, Qty, Amount)
            '-----------------------------------------
            For Each DR In MyDs.Tables("PromotionStep").Rows
                xDiscBaht = CV.Double(DR("DiscBaht"))
                Select Case rPromItem.BreakBy.ToUpper
                    Case "Q"
                        xBreakQty = CV.Integer(DR("BreakQty"))
                        xBreakUnitFactor = CV.Double(DR("BreakUnitFactor"))
                        ' With PerPC = 1 only the first step row counts: whole break units times
                        ' its DiscBaht. Example: Qty 25, BreakUnitFactor 12 and DiscBaht 5 give 25
                        ' \ 12 = 2, so m1 = 10.
                        If rPromItem.PerPC = 1 Then
                            m1 = (Qty \ xBreakUnitFactor) * xDiscBaht
                            Exit For
                        Else
                            ' Otherwise each row takes as many whole breaks as remain and leaves
                            ' the rest for later rows. Example: rows BreakQty 10 (DiscBaht 50)
                            ' then 5 (DiscBaht 20) with Qty 27. The first row takes 2 breaks, adds
                            ' 100 and leaves 7; the second takes 1 break, adds 20 and leaves 2, so
                            ' m1 = 120.
                            If xQty >= xBreakQty Then
                                BreakCount = xQty \ xBreakQty
                                m1 += BreakCount * xDiscBaht
                                xQty = xQty - (BreakCount * xBreakQty)
                            End If
                        End If
                    Case "A"
                        xBreakAmount = CV.Double(DR("BreakAmt"))
                        ' The same walk on amount. The \ operator rounds both Double operands to
                        ' whole numbers before dividing. Example: Amount 2500 with BreakAmt 1000
                        ' and DiscBaht 30 gives 2 breaks, m1 = 60 and 500 left over.
                        If xAmount >= xBreakAmount Then
                            BreakCount = xAmount \ xBreakAmount
                            m1 += BreakCount * xDiscBaht
                            xAmount = xAmount - (BreakCount * xBreakAmount)
                        End If
                    Case Else
                        m1 = 0
                End Select
                Application.DoEvents()
            Next

            '------------------------------------------
            PromotionObj.Get_PromotionStep(rPromStep, rPromItem, Qty, Amount)
            ' The level percentages come from the single step Get_PromotionStep matches for the
            ' full Qty and Amount, not from the walk above.
            If rPromStep.IsRecord Then

                Select Case rPromItem.DiscFor.ToUpper
                    Case "B"
                        DiscL1 = rPromStep.DiscPerLevel1
                        DiscL2 = rPromStep.DiscPerLevel2
                        DiscL3 = rPromStep.DiscPerLevel3
                        xDiscBaht = m1
                        ' For "B" the baht discount comes off first, then each level applies to
                        ' what is left. Example: Amount 1000, m1 100, levels 10, 5 and 0 give L1 =
                        ' 900 × 10% = 90, L2 = 810 × 5% = 40.5 and L3 = 0. So AllDisc = 230.5 and
                        ' DiscPerAmt = 130.5.
                        xDiscLevel1 = (Amount - xDiscBaht) * DiscL1 / 100
                        xDiscLevel2 = (Amount - xDiscBaht - xDiscLevel1) * DiscL2 / 100
                        xDiscLevel3 = (Amount - xDiscBaht - xDiscLevel1 - xDiscLevel2) * DiscL3 / 100
                        xDiscPoint = rPromStep.Point * BreakCount
                    Case "P"
                        DiscL1 = rPromStep.DiscPerLevel1
                        DiscL2 = rPromStep.DiscPerLevel2
                        DiscL3 = rPromStep.DiscPerLevel3
                        ' For "P" the levels cascade on the gross amount without first removing
                        ' the baht discount, which is then added on top. Example: Amount 1000, m1
                        ' 100, levels 10, 5 and 0 give L1 = 100 and L2 = 900 × 5% = 45. So AllDisc
                        ' = 245 and DiscPerAmt = 145.
                        xDiscLevel1 = (Amount) * DiscL1 / 100
                        xDiscLevel2 = (Amount - xDiscLevel1) * DiscL2 / 100
                        xDiscLevel3 = (Amount - xDiscLevel1 - xDiscLevel2) * DiscL3 / 100
                        xDiscBaht = m1
                End Select
            End If

            ' Math.Round with 2 digits rounds midpoints to even. DiscBaht is stored unrounded.
            rPromDisc.AllDisc = Math.Round(xDiscBaht + xDiscLevel1 + xDiscLevel2 + xDiscLevel3, 2)
            rPromDisc.DiscBaht = xDiscBaht
            ' These are the step's percentages, not the amounts computed above; callers that need
            ' money use AllDisc, DiscPerAmt and DiscBaht.
            rPromDisc.DiscLevel1 = rPromStep.DiscPerLevel1
            rPromDisc.DiscLevel2 = rPromStep.DiscPerLevel2
            rPromDisc.DiscLevel3 = rPromStep.DiscPerLevel3
            rPromDisc.DiscPerAmt = Math.Round(xDiscLevel1 + xDiscLevel2 + xDiscLevel3, 2)
            rPromDisc.Point = rPromStep.Point

        Catch ex As Exception
            ' On error the caller still gets a record with whatever fields were set before the
            ' exception, and nothing in it shows that an error occurred.
            MessageBox.Show(ex.Message, "Promotion_StepDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return rPromDisc

    End Function

    ''' <summary>
    ''' Records free-goods entitlements for one customer and promotion item from its step rows. Each
    ''' row takes whole breaks greedily from the remaining quantity or amount, and each free slot's
    ''' quantity is multiplied by that break count. With FreeGroup = 1 the first slot's code names a
    ''' group, and the quantity goes to Promotion_StepFreeGroup. Otherwise each of the four slots
    ''' that has a code is saved as its own AccumulateFreeItem. Returns the shared Result, which
    ''' only the slot saves and the Catch assign.
    ''' </summary>
    Friend Shared Function Promotion_StepFree(ByRef AccumulateObj As Accumulate, _
                                              ByVal rPromHeader As Promotion.PromotionHeader, ByVal rPromItem As Promotion.PromotionItem, _
                                              ByVal xCustNo As String, ByVal Qty As Integer, ByVal Amount As Double) As Boolean

        'Return --> True/ False 
        Dim MyDs As New DataSet
        Dim BreakQty As Integer
        Dim BreakAmt As Double
        Dim FreeItem1, FreeItem2, FreeItem3, FreeItem4 As New Promotion.FreeItem
        Dim DR As DataRow
        Dim NumStep As Integer
        Dim BreakCount As Integer
        Dim LastFreeGroup As Short
        Dim rAccFree As New Accumulate.AccumulateFreeItem

        Dim BreakReached, PairFree As Boolean
        Dim xQty As Integer
        Dim xAmount As Double

        Dim xFreeQty As Integer = 0
        Try
            Dim PromotionObj As New Promotion     'Promotion.vb
            LastFreeGroup = 0
            BreakReached = False
            PairFree = False
            xQty = Qty
            xAmount = Amount
            ' Loads the step rows for this item, which are walked in the order they are returned.
            PromotionObj.Select_PromotionStep(MyDs, rPromItem, Qty, Amount)
            For Each DR In MyDs.Tables("PromotionStep").Rows
                NumStep = CV.Integer(DR("Step"))
                BreakQty = CV.Integer(DR("BreakQty"))
                BreakAmt = CV.Double(DR("BreakAmt"))
                'Free Item
                LastFreeGroup = CV.Bit(DR("FreeGroup"))
                ' Each slot reads its item code, quantity per break, unit, unit factor and GL
                ' account from its numbered columns. A slot with an empty item code is skipped
                ' below.
                FreeItem1.ItemCode = CV.String(DR("FreeItemCode1")) : FreeItem1.Qty = CV.Integer(DR("FreeQty1")) : FreeItem1.UnitCode = CV.String(DR("FreeUnitCode1")) : FreeItem1.UnitFactor = CV.Double(DR("FreeUnitFactor1")) : FreeItem1.GLAccount = CV.String(DR("GLAccount1"))
                'FreeItem2
                FreeItem2.ItemCode = CV.String(DR("FreeItemCode2")) : FreeItem2.Qty = CV.Integer(DR("FreeQty2")) : FreeItem2.UnitCode = CV.String(DR("FreeUnitCode2")) : FreeItem2.UnitFactor = CV.Double(DR("FreeUnitFactor2")) : FreeItem2.GLAccount = CV.String(DR("GLAccount2"))
                'FreeItem3
                FreeItem3.ItemCode = CV.String(DR("FreeItemCode3")) : FreeItem3.Qty = CV.Integer(DR("FreeQty3")) : FreeItem3.UnitCode = CV.String(DR("FreeUnitCode3")) : FreeItem3.UnitFactor = CV.Double(DR("FreeUnitFactor3")) : FreeItem3.GLAccount = CV.String(DR("GLAccount3"))
                'FreeItem4
                FreeItem4.ItemCode = CV.String(DR("FreeItemCode4")) : FreeItem4.Qty = CV.Integer(DR("FreeQty4")) : FreeItem4.UnitCode = CV.String(DR("FreeUnitCode4")) : FreeItem4.UnitFactor = CV.Double(DR("FreeUnitFactor4")) : FreeItem4.GLAccount = CV.String(DR("GLAccount4"))

                ' Example: steps with BreakQty 10 then 5, FreeQty1 1 and Qty 27. The first row
                ' gives BreakCount 2 and 2 free units, leaving 7; the second gives BreakCount 1
                ' and 1 free unit. A row whose break is not reached grants nothing, and a BreakBy
                ' other than "Q" or "A" never sets BreakReached, so it grants nothing at all.
                Select Case rPromItem.BreakBy.ToUpper
                    Case "Q"    'Qty
                        If xQty >= BreakQty Then
                            BreakCount = xQty \ BreakQty
                            xQty = xQty - (BreakCount * BreakQty)
                            BreakReached = True
                        Else
                            BreakReached = False
                        End If
                    Case "A"   'Amount
                        If xAmount >= BreakAmt Then
                            BreakCount = xAmount \ BreakAmt
                            xAmount = xAmount - (BreakCount * BreakAmt)
                            BreakReached = True
                        Else
                            BreakReached = False
                        End If
                End Select

                PairFree = False
                ' With FreeGroup = 1 only slot 1 is used, and its ItemCode is passed on as the
                ' group code. Slots 2 to 4 are ignored for that row.
                If LastFreeGroup = 1 Then
                    If FreeItem1.ItemCode <> "" Then
                        If BreakReached Then
                            xFreeQty = FreeItem1.Qty * BreakCount
                            Promotion_StepFreeGroup(AccumulateObj, rPromHeader, rPromItem, xCustNo, FreeItem1.ItemCode, xFreeQty, FreeItem1.UnitCode, FreeItem1.UnitFactor, FreeItem1.GLAccount)
                        End If
                    End If
                Else
                    If FreeItem1.ItemCode <> "" Then
                        If BreakReached Then
                            xFreeQty = FreeItem1.Qty * BreakCount
                            If xFreeQty > 0 Then
                                ' The existing record is read first so that UseQty, the part
                                ' already used, survives the rebuild.
                                AccumulateObj.Get_AccumulateFreeItem(rAccFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, FreeItem1.ItemCode)
                                rAccFree.PromType = rPromItem.PromType
                                rAccFree.PromNo = rPromItem.PromNo
                                rAccFree.CustNo = xCustNo
                                rAccFree.ItemCode = FreeItem1.ItemCode
                                rAccFree.Qty = xFreeQty
                                ' Example: 3 free units earned now with a stored UseQty of 1 gives
                                ' BalanceQty 2.
                                rAccFree.BalanceQty = rAccFree.Qty - rAccFree.UseQty
                                rAccFree.GLAccount = FreeItem1.GLAccount
                                rAccFree.Alway = rPromHeader.UseAlway
                                rAccFree.StartDate = rPromHeader.UseStartDate
                                rAccFree.EndDate = rPromHeader.UseEndDate
                                rAccFree.BudgetCode = rPromHeader.Budget.BudgetCode
                                rAccFree.AccountCode = rPromHeader.Budget.AccountCode
                                rAccFree.SubAccountCode = rPromHeader.Budget.SubAccountCode
                                rAccFree.CostCenterCode = rPromHeader.Budget.CostCenterCode

                                Result = AccumulateObj.Save_AccumulateFreeItem(rAccFree)
                            End If
                        End If
                    End If
                    ' Slots 2 to 4 follow the same pattern as slot 1. Each gets its own per-break
                    ' quantity times the same BreakCount.
                    If Not PairFree AndAlso FreeItem2.ItemCode <> "" Then
                        'Save to AccumulateFreeItem
                        If BreakReached Then
                            xFreeQty = FreeItem2.Qty * BreakCount
                            If xFreeQty > 0 Then
                                AccumulateObj.Get_AccumulateFreeItem(rAccFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, FreeItem2.ItemCode)
                                rAccFree.IsRecord = False
                                rAccFree.CustNo = xCustNo
                                rAccFree.PromType = rPromItem.PromType
                                rAccFree.PromNo = rPromItem.PromNo
                                rAccFree.ItemCode = FreeItem2.ItemCode
                                rAccFree.Qty = xFreeQty
                                rAccFree.BalanceQty = rAccFree.Qty - rAccFree.UseQty
                                rAccFree.GLAccount = FreeItem2.GLAccount
                                rAccFree.Alway = rPromHeader.UseAlway
                                rAccFree.StartDate = rPromHeader.UseStartDate
                                rAccFree.EndDate = rPromHeader.UseEndDate
                                rAccFree.BudgetCode = rPromHeader.Budget.BudgetCode
                                rAccFree.AccountCode = rPromHeader.Budget.AccountCode
                                rAccFree.SubAccountCode = rPromHeader.Budget.SubAccountCode
                                rAccFree.CostCenterCode = rPromHeader.Budget.CostCenterCode

                                Result = AccumulateObj.Save_AccumulateFreeItem(rAccFree)
                            End If
                        End If
                    End If
                    If Not PairFree AndAlso FreeItem3.ItemCode <> "" Then
                        If BreakReached Then
                            xFreeQty = FreeItem3.Qty * BreakCount
                            If xFreeQty > 0 Then
                                AccumulateObj.Get_AccumulateFreeItem(rAccFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, FreeItem3.ItemCode)
                                rAccFree.IsRecord = False
                                rAccFree.CustNo = xCustNo
                                rAccFree.PromType = rPromItem.PromType
                                rAccFree.PromNo = rPromItem.PromNo
                                rAccFree.ItemCode = FreeItem3.ItemCode
                                rAccFree.Qty = xFreeQty
                                rAccFree.BalanceQty = rAccFree.Qty - rAccFree.UseQty
                                rAccFree.GLAccount = FreeItem3.GLAccount
                                rAccFree.Alway = rPromHeader.UseAlway
                                rAccFree.StartDate = rPromHeader.UseStartDate
                                rAccFree.EndDate = rPromHeader.UseEndDate
                                rAccFree.BudgetCode = rPromHeader.Budget.BudgetCode
                                rAccFree.AccountCode = rPromHeader.Budget.AccountCode
                                rAccFree.SubAccountCode = rPromHeader.Budget.SubAccountCode
                                rAccFree.CostCenterCode = rPromHeader.Budget.CostCenterCode

                                Result = AccumulateObj.Save_AccumulateFreeItem(rAccFree)
                            End If
                        End If
                    End If
                    If Not PairFree AndAlso FreeItem4.ItemCode <> "" Then
                        If BreakReached Then
                            xFreeQty = FreeItem4.Qty * BreakCount
                            If xFreeQty > 0 Then
                                AccumulateObj.Get_AccumulateFreeItem(rAccFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, FreeItem4.ItemCode)
                                rAccFree.IsRecord = False
                                rAccFree.CustNo = xCustNo
                                rAccFree.PromType = rPromItem.PromType
                                rAccFree.PromNo = rPromItem.PromNo
                                rAccFree.ItemCode = FreeItem4.ItemCode
                                rAccFree.Qty = xFreeQty
                                rAccFree.BalanceQty = rAccFree.Qty - rAccFree.UseQty
                                rAccFree.GLAccount = FreeItem4.GLAccount
                                rAccFree.Alway = rPromHeader.UseAlway
                                rAccFree.StartDate = rPromHeader.UseStartDate
                                rAccFree.EndDate = rPromHeader.UseEndDate
                                rAccFree.BudgetCode = rPromHeader.Budget.BudgetCode
                                rAccFree.AccountCode = rPromHeader.Budget.AccountCode
                                rAccFree.SubAccountCode = rPromHeader.Budget.SubAccountCode
                                rAccFree.CostCenterCode = rPromHeader.Budget.CostCenterCode
                                Result = AccumulateObj.Save_AccumulateFreeItem(rAccFree)

                            End If
                        End If
                    End If
                End If

                Application.DoEvents()
            Next

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Promotion_StepFree")
        End Try

        ' When no slot is saved, Result still holds the value it had before this call.
        Return Result

    End Function

    ''' <summary>
    ''' Grants a group's free quantity to a single item. It loads the group's items and saves the
    ''' whole quantity as an AccumulateFreeItem for the first one, because the loop ends after the
    ''' first item on every path. Example: group items X, Y and Z with xFreeQty 4 give X 4 units and
    ''' nothing to Y or Z.
    ''' </summary>
    Private Shared Function Promotion_StepFreeGroup(ByRef AccumulateObj As Accumulate, _
                                                   ByVal rPromHeader As Promotion.PromotionHeader, _
                                                   ByVal rPromItem As Promotion.PromotionItem, ByVal xCustNo As String, _
                                                   ByVal xGroupCode As String, ByVal xFreeQty As Integer, _
                                                   ByVal xFreeUnitCode As String, ByVal xFreeUnitFactor As Single, _
                                                   ByVal xFreeGLAccount As String) As Boolean

        Dim xResult As Boolean = False
        Dim MyDs As New DataSet
        Dim xFreeItemCode As String = ""
        Dim DR As DataRow
        Dim rAccFree As New Accumulate.AccumulateFreeItem
        Dim PromotionObj As New Promotion
        Try
            '-----------------------------------------
            PromotionObj.Select_PromotionGroupItem(MyDs, xGroupCode)
            ' Only the first row of "PromGroupItem" is ever processed.
            For Each DR In MyDs.Tables("PromGroupItem").Rows
                xFreeItemCode = CV.String(DR("ItemCode"))
                ' A quantity of zero or less writes nothing.
                If xFreeQty <= 0 Then
                    Exit For
                End If
                '-----------------------------------------------------------
                AccumulateObj.Get_AccumulateFreeItem(rAccFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, xFreeItemCode)
                rAccFree.IsRecord = False
                rAccFree.CustNo = xCustNo
                rAccFree.PromType = rPromItem.PromType
                rAccFree.PromNo = rPromItem.PromNo
                rAccFree.ItemCode = xFreeItemCode
                rAccFree.Qty = xFreeQty
                rAccFree.BalanceQty = rAccFree.Qty - rAccFree.UseQty
                rAccFree.GLAccount = xFreeGLAccount
                rAccFree.Alway = rPromHeader.UseAlway
                rAccFree.StartDate = rPromHeader.UseStartDate
                rAccFree.EndDate = rPromHeader.UseEndDate
                rAccFree.BudgetCode = rPromHeader.Budget.BudgetCode
                rAccFree.AccountCode = rPromHeader.Budget.AccountCode
                rAccFree.SubAccountCode = rPromHeader.Budget.SubAccountCode
                rAccFree.CostCenterCode = rPromHeader.Budget.CostCenterCode

                ' UseQty from the stored record is kept, so the balance is the new quantity minus
                ' what was already used.
                xResult = AccumulateObj.Save_AccumulateFreeItem(rAccFree)
                If xResult = False Then
                    Exit For
                End If
                '-----------------------------------------------------------
                Exit For

            Next
            xResult = True

        Catch ex As Exception
            xResult = False
            MessageBox.Show(ex.Message, "Promotion_StepFreeGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return xResult

    End Function

    ''' <summary>
    ''' Point counterpart of Promotion_StepDiscount. The step rows are walked greedily in the same
    ''' way, adding each step's Point per whole break into xPoint. The step matched for the full Qty
    ''' and Amount then decides the result: "B" takes xPoint, and "P" takes Amount times the step's
    ''' Point as a percentage. All discount fields of the returned record are 0, and only Point
    ''' carries the result.
    ''' </summary>
    Private Shared Function Promotion_StepPoint(ByRef PromotionObj As Promotion, _
                                               ByVal rPromItem As Promotion.PromotionItem, ByVal Qty As Integer, _
                                               ByVal Amount As Double) As Promotion.PromotionDisc


        Dim MyDs As DataSet
        Dim DR As DataRow
        Dim xQty As Integer = Qty
        Dim xAmount As Double = Amount
        Dim xBreakAmount As Double
        Dim rPromStep As New Promotion.PromotionStep
        Dim rPromDisc As New Promotion.PromotionDisc
        Dim xPoint As Integer
        Dim x As Single
        '-----------------------------------------
        Dim xBreakQty, BreakCount As Integer
        Dim xBreakUnitFactor As Single
        Dim xBreakAmount1, UnitFactor As Double
        Dim xPointPerStep As Integer


        Try
            MyDs = New DataSet
            ' Loads the same step rows Promotion_StepDiscount uses, walked in the order they are
            ' returned.
            PromotionObj.Select_PromotionStep(MyDs, rPromItem, Qty, Amount)
            For Each DR In MyDs.Tables("PromotionStep").Rows
                ' xPointPerStep is an Integer, so the value assigned here is converted to a whole
                ' number.
                xPointPerStep = CV.Double(DR("Point"))
                Select Case rPromItem.BreakBy.ToUpper
                    Case "Q"
                        xBreakQty = CV.Integer(DR("BreakQty"))
                        xBreakUnitFactor = CV.Double(DR("BreakUnitFactor"))
                        ' With PerPC = 1 only the first step row counts. Example: Qty 30,
                        ' BreakUnitFactor 12 and Point 3 give 30 \ 12 = 2, so xPoint = 6.
                        If rPromItem.PerPC = 1 Then
                            xPoint = (Qty \ xBreakUnitFactor) * xPointPerStep
                            Exit For
                        ElseIf xQty >= xBreakQty Then
                            BreakCount = xQty \ xBreakQty
                            xPoint += BreakCount * xPointPerStep
                            xQty = xQty - (BreakCount * xBreakQty)
                        End If
                    Case "A"
                        xBreakAmount1 = CV.Double(DR("BreakAmt"))
                        ' Example: Amount 2500, BreakAmt 1000 and Point 4 give 2 breaks, xPoint 8
                        ' and 500 left for later rows.
                        If xAmount >= xBreakAmount1 Then
                            BreakCount = xAmount \ xBreakAmount1
                            xPoint += BreakCount * xPointPerStep
                            xAmount = xAmount - (BreakCount * xBreakAmount1)
                        End If
                    Case Else
                        xPoint = 0
                End Select
                Application.DoEvents()
            Next
            PromotionObj.Get_PromotionStep(rPromStep, rPromItem, Qty, Amount)
            If rPromStep.IsRecord Then
                ' The result is chosen only when a step matches the full Qty and Amount. Otherwise
                ' xPointPerStep keeps the value it last received in the walk.
                Select Case rPromItem.DiscFor.ToUpper
                    Case "B"
                        xPointPerStep = xPoint
                    Case "P"
                        ' CInt rounds half to even. Example: Amount 1250 with step Point 2 gives
                        ' 25, while Amount 1225 gives 24.5, which CInt rounds to 24.
                        xPointPerStep = CInt(Amount * (rPromStep.Point / 100))
                End Select
            End If
            ' All money fields are zeroed, so callers read only Point from this record.
            rPromDisc.AllDisc = 0
            rPromDisc.DiscBaht = 0
            rPromDisc.DiscLevel1 = 0
            rPromDisc.DiscLevel2 = 0
            rPromDisc.DiscLevel3 = 0
            rPromDisc.DiscPerAmt = 0

            rPromDisc.Point = xPointPerStep
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Promotion_StepPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return rPromDisc
    End Function

    ''' <summary>
    ''' Reads the Seq, ItemCode, OrderQty, UnitCode, Amount and VatStatus fields of each row of an
    ''' "OrderDetail" table in a DataSet created here, then sets the shared Result. The function has
    ''' no Return statement, so it returns 0.
    ''' </summary>
    Friend Shared Function Point_Promotion_Item(ByRef EndDailyObj As EndDaily, ByVal xCustNo As String) As Double

        Dim MyDs As New DataSet     'Data Set
        Dim xQty As Integer
        Dim xAmount As Double
        Dim xItemCode, xUnit, xVatstatus As String
        Dim Seq As Short
        Dim DR As DataRow
        Dim TotalAmount, xItemDisc, xHeadDisc As Single
        Dim NetOfItemDisc, VatAmount, NetAmount As Single
        Dim xvatItemDisc, xNonVatItemDisc As Single
        Try

            For Each DR In MyDs.Tables("OrderDetail").Rows
                Seq = CV.Integer(DR("Seq"))      'List รายการสั่งซื้อ Item
                xItemCode = CV.String(DR("ItemCode"))
                xQty = CV.Integer(DR("OrderQty"))
                xUnit = CV.String(DR("UnitCode"))
                xAmount = CV.Double(DR("Amount"))
                xVatstatus = CV.String(DR("VatStatus"))     'ดูว่าอยู่ใน Vat หรือไม่

                Application.DoEvents()
            Next

            ' Result is shared, so this assignment also changes the value the other methods in
            ' this class return later if they do not assign it first.
            Result = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Discount_PromotionItem")
            Result = False
        End Try

    End Function

End Class
