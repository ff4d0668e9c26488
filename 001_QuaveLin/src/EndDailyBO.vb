' Runs the end-of-day promotion pass against the database. It recomputes actual sales figures for
' free/special targets and trade promotions. It also rebuilds per-customer purchase discounts and
' accumulated free items for the PUI and PUG promotions. Each End_ entry point opens a transaction
' on its data object, walks DataSet rows loaded by that object and writes results back, then
' commits; on failure it rolls back and fills ResultInfo with the exception text. End_Purchase
' rebuilds purchase rows before calling PUI and PUG, which use Promotion_StepDiscount for step
' discounts and Promotion_StepFree (and through it Promotion_StepFreeGroup) for free goods. Loops
' call Application.DoEvents so the passed ProgressBar and the rest of the UI keep repainting
' during long runs.
Imports PELVITOR.WIN.zControl
Imports PELVITOR.WIN.zTextBox

''' <summary>
''' Every working method is Shared and creates its own data-access objects on each call, so the only
''' state that outlives a call is the Shared Result field below.
''' </summary>
Public Class EndDailyBO

#Region "Properties"
    Private _user_cancel As Boolean = False
    ''' <summary>
    ''' Shared by every call on the class. PUI, PUG, Promotion_StepFree and Point_Promotion_Item
    ''' assign it, and the first three return it, so the value a caller gets is whatever the last
    ''' save or update inside that call wrote.
    ''' </summary>
    Private Shared Result As Boolean = False
#End Region

    Friend WriteOnly Property UserCancel() As Boolean
        Set(ByVal Value As Boolean)
            _user_cancel = Value
        End Set
    End Property

    ''' <summary>
    ''' Recalculates actual amount and qty for the target headers selected for LANRERO.CurrentDate.
    ''' Sales rows roll up into detail rows, and detail rows roll up into the header.
    ''' </summary>
    Friend Shared Function End_Free_SpecialTarget(ByRef result_info As ResultInfo, ByRef progress As ProgressBar) As ResultInfo

        ' PromotionObj owns the transaction and fills and updates the target tables. TransObj
        ' supplies the actual amount and quantity per sales line and the final Update_EndDaily
        ' call. ds collects the PromTargetHeader, PromTargetSales and PromTargetDetail tables
        ' across the whole run.
        Dim PromotionObj As New FreeSPTarget
        Dim TransObj As New Transac
        Dim ds As New DataSet

        ' Maximum is set once the header count is known below. Starting from zero lets each
        ' processed header add exactly one step.
        progress.Minimum = 0
        progress.Value = 0

        'Begin database transaction
        PromotionObj.BEGIN_TRANS()
        Try

            'Get promotion data
            Dim TargetCode As String
            Dim SalesNo As String
            Dim ItemCode As String
            Dim HeaderActualAmount As Double
            Dim DetailActualAmount As Double
            Dim SalesActualAmount As Double
            Dim HeaderActualQty As Integer
            Dim DetailActualQty As Integer
            Dim SalesActualQty As Integer
            Dim StartDate As String, EndDate As String

            ' Fills PromTargetHeader for the current date. Its row count becomes the progress
            ' maximum, so the bar is full when the last header has been processed.
            PromotionObj.Select_TargetHeader(ds, LANRERO.CurrentDate)

            progress.Maximum = ds.Tables("PromTargetHeader").Rows.Count

            For Each drH As DataRow In ds.Tables("PromTargetHeader").Rows

                TargetCode = CV.String(drH.Item("TargetCode"))
                StartDate = CV.String(drH.Item("StartDate"))
                EndDate = CV.String(drH.Item("EndDate"))

                ' When the Alway bit is 1, the stored EndDate is replaced by the current date, so
                ' sales are counted from StartDate up to today for that target.
                If (CV.Bit(drH.Item("Alway")) = 1) Then
                    EndDate = LANRERO.CurrentDate
                End If

                ' On the first header the PromTargetSales table does not yet exist in ds, so Clear
                ' throws and the error is ignored. On later headers this empties the previous
                ' target's sales rows, so the refill below holds only this target's rows and the
                ' Compute sums stay per target.
                Try
                    ds.Tables("PromTargetSales").Clear()
                Catch ex As Exception
                End Try
                ' Loads the sales-number/item rows of this target into PromTargetSales. Their
                ' ActualAmt and ActualQty are overwritten in memory next.
                PromotionObj.Select_TargetSales(ds, TargetCode)

                For Each drSales As DataRow In ds.Tables("PromTargetSales").Rows

                    SalesNo = CV.String(drSales.Item("SalesNo"))
                    ItemCode = CV.String(drSales.Item("ItemCode"))

                    ' Both figures are looked up per sales number and item within this target's
                    ' date window, so each sales row gets its own actual amount and quantity.
                    SalesActualAmount = TransObj.Get_FreeSpecial_Amount(TargetCode, StartDate, EndDate, SalesNo, ItemCode)
                    SalesActualQty = TransObj.Get_FreeSpecial_Qty(TargetCode, StartDate, EndDate, SalesNo, ItemCode)

                    ' Values go into the in-memory rows first. The detail roll-up below reads them
                    ' back with Compute, and the database is written only after the header and
                    ' detail totals are known.
                    drSales.Item("ActualAmt") = SalesActualAmount
                    drSales.Item("ActualQty") = SalesActualQty

                    Application.DoEvents()

                Next drSales

                ' Same first-pass guard as for PromTargetSales. It keeps detail rows from the
                ' previous target out of this target's header sum.
                Try
                    ds.Tables("PromTargetDetail").Clear()
                Catch ex As Exception
                End Try
                PromotionObj.Select_TargetDetail(ds, TargetCode)

                For Each drDetail As DataRow In ds.Tables("PromTargetDetail").Rows

                    ItemCode = CV.String(drDetail.Item("ItemCode"))

                    ' Sums the actual values of every sales row with this detail's item code. For
                    ' example, sales rows for item A of 100 and 50 give the detail row 150.
                    ' Compute yields DBNull when no sales row matches the item.
                    DetailActualAmount = CV.Double(ds.Tables("PromTargetSales").Compute("SUM(ActualAmt)", "ItemCode = " & CSQ(ItemCode)))
                    DetailActualQty = CV.Integer(ds.Tables("PromTargetSales").Compute("SUM(ActualQty)", "ItemCode = " & CSQ(ItemCode)))

                    drDetail.Item("ActualAmt") = DetailActualAmount
                    drDetail.Item("ActualQty") = DetailActualQty


                    Application.DoEvents()

                Next drDetail

                'Accumulate Header Amt and Qty.
                HeaderActualAmount = CV.Double(ds.Tables("PromTargetDetail").Compute("SUM(ActualAmt)", ""))
                HeaderActualQty = CV.Integer(ds.Tables("PromTargetDetail").Compute("SUM(ActualQty)", ""))

                ' The header gets the sum over all detail rows of this target. For example,
                ' details of 150 and 30 give a header amount of 180; the quantity is summed the
                ' same way.
                drH.Item("ActualAmt") = HeaderActualAmount
                drH.Item("ActualQty") = HeaderActualQty


                Dim ItemActualAmount As Double = 0
                Dim ItemActualQty As Integer = 0

                ' Header, detail and sales writes each assign Result, so only the outcome of the
                ' last write survives. A thrown exception still reaches the catch and rolls the
                ' whole run back.
                Result = PromotionObj.Update_PromTargetHeader_Actual(TargetCode, _
                                                                     HeaderActualAmount, _
                                                                     HeaderActualQty)

                ' Persists each detail row's rolled-up figures, keyed by target and item code.
                For Each dr_item As DataRow In ds.Tables("PromTargetDetail").Rows

                    ItemCode = CV.String(dr_item.Item("ItemCode"))
                    ItemActualAmount = CV.Double(dr_item.Item("ActualAmt"))
                    ItemActualQty = CV.Integer(dr_item.Item("ActualQty"))

                    Result = PromotionObj.Update_PromTargetDetail_Actual(TargetCode, _
                                                                         ItemCode, _
                                                                         ItemActualAmount, _
                                                                         ItemActualQty)
                    Application.DoEvents()

                Next dr_item

                ' Persists the per-sales-line figures computed in the first inner loop, keyed by
                ' target, sales number and item code.
                For Each dr_sp As DataRow In ds.Tables("PromTargetSales").Rows
                    'SalesNo, 
                    SalesNo = CV.String(dr_sp.Item("SalesNo"))
                    'ItemCode, 
                    ItemCode = CV.String(dr_sp.Item("ItemCode"))
                    'ActualAmt, 
                    ItemActualAmount = CV.Double(dr_sp.Item("ActualAmt"))
                    'ActualQty
                    ItemActualQty = CV.Integer(dr_sp.Item("ActualQty"))

                    Result = PromotionObj.Update_PromTargetSales_Actual(TargetCode, _
                                                                              SalesNo, _
                                                                              ItemCode, _
                                                                              ItemActualAmount, _
                                                                              ItemActualQty)
                    Application.DoEvents()

                Next dr_sp

                ' One step per header, matching the Maximum set from the header count.
                progress.Value += 1
                progress.Update()

                Application.DoEvents()

            Next drH

            ' Runs once after every header is written and before the commit. If it throws, the
            ' catch rolls back PromotionObj's transaction like any other failure.
            TransObj.Update_EndDaily()

            'Commit database transaction
            PromotionObj.COMMIT_TRANS()

            ' result_info is both ByRef and returned, so the caller sees the outcome through
            ' either path.
            result_info.Success = True
            result_info.SuccessText = "Success"
            result_info.ErrorText = ""

            ' The bar is reset only on success. After a failure it stays at the header where
            ' processing stopped.
            progress.Value = 0
            progress.Update()

        Catch ex As Exception

            'Rollback database transaction
            PromotionObj.ROLLBACK_TRANS()

            ' On failure, the error is reported twice: in result_info.ErrorText and in a message
            ' box captioned with this routine's name.
            result_info.Success = False
            result_info.SuccessText = "Fail"
            result_info.ErrorText = ex.Message

            MessageBox.Show(ex.Message, "End_FreeSpecialTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return result_info

    End Function

    ''' <summary>
    ''' Recomputes actual quantity and amount for each promotion header selected for currentDate,
    ''' then runs the end-of-day update. Transaction, ResultInfo and message-box handling follow the
    ''' same pattern as End_Free_SpecialTarget.
    ''' </summary>
    Friend Shared Function End_Free_TradePromotionTarget(currentDate As String, ByRef result_info As ResultInfo, ByRef progress As ProgressBar) As ResultInfo

        Dim PromObj As New Promotion
        Dim TransObj As New Transac
        Dim ds As New DataSet

        progress.Value = 0
        progress.Minimum = 0

        'Begin database transaction
        PromObj.BEGIN_TRANS()
        Try

            Dim PromType As String = ""
            Dim PromNo As String = ""
            Dim Qty As Integer = 0
            Dim Amount As Double = 0

            ' Fills PromHeader for the date passed in, rather than reading the current date
            ' directly as the special-target routine does.
            PromObj.Select_PromHeader(ds, currentDate)

            progress.Maximum = ds.Tables("PromHeader").Rows.Count

            For Each dr As DataRow In ds.Tables("PromHeader").Rows

                PromType = CV.String(dr("PromType"))
                PromNo = CV.String(dr("PromNo"))

                ' Quantity and amount are looked up per promotion type and number. Each header is
                ' updated independently of the others.
                Qty = TransObj.Get_Free_ActualQty(PromType, PromNo)
                Amount = TransObj.Get_Free_ActualAmt(PromType, PromNo)

                ' Writes both figures back to the header identified by PromType and PromNo. Result
                ' keeps only the latest update's outcome.
                Result = PromObj.Update_Actual(PromType, PromNo, Qty, Amount)

                Application.DoEvents()

            Next dr

            'Store procedure for end of day.
            TransObj.Update_EndDaily()

            'Commit database transaction
            PromObj.COMMIT_TRANS()

            ' Reached only when every header update and Update_EndDaily completed without
            ' throwing.
            result_info.Success = True
            result_info.SuccessText = "Success"
            result_info.ErrorText = ""

        Catch ex As Exception

            'Rollback database transaction
            PromObj.ROLLBACK_TRANS()

            ' The failure branch mirrors End_Free_SpecialTarget: rollback, "Fail" text, the
            ' exception message and a message box.
            result_info.Success = False
            result_info.SuccessText = "Fail"
            result_info.ErrorText = ex.Message

            MessageBox.Show(ex.Message, "End_Free_TradePromotionTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return result_info

    End Function

    ''' <summary>
    ''' Rebuilds purchase-based promotion results for the PUI and PUG promotions inside one EndDaily
    ''' transaction. The order is: load both promotion headers, clear old purchase and accumulated
    ''' rows, recreate purchase rows, then run the PUI and PUG discount and free-item passes.
    ''' </summary>
    Friend Shared Function End_Purchase(ByRef result_info As ResultInfo, ByRef progress As ProgressBar) As ResultInfo

        Dim EndDailyObj As New EndDaily
        Dim PromotionObj As New Promotion
        Dim AccumulateObj As New Accumulate
        Dim rPUIH As New Promotion.PromotionHeader
        Dim rPUGH As New Promotion.PromotionHeader

        ' Progress is only reset here. This routine does not advance the bar.
        progress.Value = 0
        progress.Minimum = 0

        'Begin database transaction
        EndDailyObj.BEGIN_TRANS()
        Try

            'Get promotion data
            PromotionObj.Get_Promotion_Header(rPUIH, "PUI")
            PromotionObj.Get_Promotion_Header(rPUGH, "PUG")

            ' Clearing runs before Create_Purchase_by_Promotion and before the PUI/PUG passes.
            ' Those passes look up accumulated discount and free-item rows afresh and save them
            ' again.
            EndDailyObj.Delete_Purchase()

            ' The accumulated discount and free-item rows are deleted per promotion type and
            ' number, once for the PUI header and once for the PUG header.
            AccumulateObj.Delete_AccumulateDiscount(rPUIH.PromType, rPUIH.PromNo)
            AccumulateObj.Delete_AccumulateFreeItem(rPUIH.PromType, rPUIH.PromNo)

            AccumulateObj.Delete_AccumulateDiscount(rPUGH.PromType, rPUGH.PromNo)
            AccumulateObj.Delete_AccumulateFreeItem(rPUGH.PromType, rPUGH.PromNo)

            ' Purchase rows must exist before PUI and PUG run, because those passes read them
            ' through Select_Purchase and Get_Purchase.
            EndDailyObj.Create_Purchase_by_Promotion(rPUIH)
            EndDailyObj.Create_Purchase_by_Promotion(rPUGH)

            'Transaction Discount [PUI and PUG]
            Result = PUI(EndDailyObj, rPUIH)
            ' PUI and PUG catch their own exceptions, show them and return False. That return is
            ' stored in Result and not examined here, so only exceptions thrown by the calls above
            ' reach the rollback below.
            Result = PUG(EndDailyObj, rPUGH)

            'Commit database transaction
            EndDailyObj.COMMIT_TRANS()

            result_info.Success = True
            result_info.SuccessText = "Success"
            result_info.ErrorText = ""

        Catch ex As Exception

            'Rollback database transaction
            EndDailyObj.ROLLBACK_TRANS()

            ' Failure handling matches the other End_ routines and returns the same ResultInfo the
            ' caller passed in.
            result_info.Success = False
            result_info.SuccessText = "Fail"
            result_info.ErrorText = ex.Message

            MessageBox.Show(ex.Message, "End_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return result_info

    End Function

    ''' <summary>
    ''' Item-level pass: for every customer of the promotion type, each purchased item is checked
    ''' against its promotion item and step. A qualifying item has its step discount written to the
    ''' purchase row and its free goods accumulated. After the customer's items, one accumulated
    ''' discount row is saved if any discount was earned.
    ''' </summary>
    Friend Shared Function PUI(ByRef EndDailyObj As EndDaily, rPUIH As Promotion.PromotionHeader) As Boolean

        Dim PromotionObj As New Promotion
        Dim AccumulateObj As New Accumulate
        Dim SumDiscAmt As Single = 0
        Dim CustNo As String
        Dim rPUII As New Promotion.PromotionItem
        Dim rPUIS As New Promotion.PromotionStep
        Dim rDiscount As New Promotion.PromotionDisc
        Dim rPUP As New Accumulate.PURCHASE
        Dim rPUIA As New Accumulate.AccumulateDiscount

        Try

            Dim ds As New DataSet
            ' Customers are selected by promotion type, so every customer returned here is
            ' processed against this one PUI header.
            EndDailyObj.Select_Customer_by_Promotion(ds, rPUIH.PromType)

            Dim TotalAmount As Double = 0
            Dim ItemCode As String
            Dim ItemQty As Integer
            Dim ItemAmount As Single

            For Each dr As DataRow In ds.Tables("Customer").Rows

                CustNo = CV.String(dr("CustNo"))

                Dim ds_Purchase As New DataSet
                ' Loads the purchase rows of this customer for the PUI promotion. These are the
                ' rows recreated by Create_Purchase_by_Promotion in End_Purchase.
                EndDailyObj.Select_Purchase(ds_Purchase, rPUIH.PromType, rPUIH.PromNo, CustNo)

                ' Reset per customer so each customer's accumulated discount covers only that
                ' customer's items.
                SumDiscAmt = 0

                For Each dr_pu As DataRow In ds_Purchase.Tables("Purchase").Rows

                    ItemCode = CV.String(dr_pu("ItemCode"))
                    ItemQty = CV.Integer(dr_pu("Qty"))
                    ItemAmount = CV.Single(dr_pu("Amount"))

                    ' The promotion item is looked up by the purchased item's code. Items with no
                    ' promotion item get no discount and no free goods.
                    PromotionObj.Get_PromotionItem(rPUII, rPUIH.PromType, rPUIH.PromNo, ItemCode)

                    If rPUII.IsRecord Then
                        'Check step discount
                        PromotionObj.Get_PromotionStep(rPUIS, rPUII, ItemQty, ItemAmount)

                        ' A step record exists only when this item's quantity or amount reaches a
                        ' break. Below the first break the item is skipped entirely.
                        If rPUIS.IsRecord Then
                            ' Computes baht and percent discounts for the item's own quantity and
                            ' amount. For example, 25 units against a 10-unit break worth 50 gives
                            ' 100 baht before percentages.
                            rDiscount = Promotion_StepDiscount(PromotionObj, rPUII, ItemQty, ItemAmount)

                            'The only PUI can Acc. Header.
                            SumDiscAmt = CSng(SumDiscAmt + rDiscount.AllDisc)

                            TotalAmount = TotalAmount + ItemAmount

                            ' rPUP is reused for every item, but each field written to the
                            ' purchase row is set again here before the update.
                            rPUP.IsRecord = True
                            rPUP.PromType = rPUIH.PromType
                            rPUP.PromNo = rPUIH.PromNo
                            rPUP.CustNo = CustNo
                            rPUP.ItemCode = ItemCode
                            rPUP.ItemDisc = CSng(rDiscount.AllDisc)
                            rPUP.DiscPerAmt = CSng(rDiscount.DiscPerAmt)
                            rPUP.DiscBaht = CSng(rDiscount.DiscBaht)
                            rPUP.DiscLevel1 = CSng(rDiscount.DiscLevel1)
                            rPUP.DiscLevel2 = CSng(rDiscount.DiscLevel2)
                            rPUP.DiscLevel3 = CSng(rDiscount.DiscLevel3)
                            rPUP.ItemPoint = 0

                            ' Stores the discount breakdown on the customer's purchase row for
                            ' this item. ItemPoint is always written as 0 by this pass.
                            Result = EndDailyObj.Update_Purchase_I(rPUP)

                            'Free Item
                            Result = Promotion_StepFree(EndDailyObj, rPUIH, rPUII, CustNo, ItemQty, ItemAmount)

                        End If
                    End If


                    Application.DoEvents()

                Next

                '##########################
                'Save PUIA.
                If SumDiscAmt > 0 Then
                    ' The existing accumulated row is fetched first so its UseDiscAmt, the
                    ' discount already consumed, is known before DiscAmt is replaced.
                    AccumulateObj.Get_AccumulateDiscount(rPUIA, rPUIH.PromType, rPUIH.PromNo, CustNo)
                    rPUIA.TotalAmount = TotalAmount
                    rPUIA.DiscAmt = SumDiscAmt
                    ' The balance is what is still spendable. For example, DiscAmt 265 with 100
                    ' already used leaves a BalanceDiscAmt of 165.
                    rPUIA.BalanceDiscAmt = rPUIA.DiscAmt - rPUIA.UseDiscAmt
                    ' The usage window (Alway, start and end dates) and the budget and account
                    ' codes are copied from the promotion header, so every customer row of this
                    ' promotion shares them.
                    rPUIA.Alway = rPUIH.UseAlway
                    rPUIA.StartDate = rPUIH.UseStartDate
                    rPUIA.EndDate = rPUIH.UseEndDate
                    rPUIA.BudgetCode = rPUIH.Budget.BudgetCode
                    rPUIA.AccountCode = rPUIH.Budget.AccountCode
                    rPUIA.SubAccountCode = rPUIH.Budget.SubAccountCode
                    rPUIA.CostCenterCode = rPUIH.Budget.CostCenterCode
                    Result = AccumulateObj.Save_AccumulateDiscount(rPUIA)
                End If

            Next dr

        Catch ex As Exception

            ' Any exception ends the whole customer loop. Customers already saved keep their rows,
            ' and the caller gets False.
            Result = False

            MessageBox.Show(ex.Message, "PUI", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Group-level pass: for each customer, each promotion group qualifies only if every group item
    ''' meets its minimum order and enough items have sales. A qualifying group is priced as one
    ''' line from its summed quantity and amount. The discount is then written to each group item's
    ''' purchase row, and free goods and a per-customer accumulated discount are saved.
    ''' </summary>
    Friend Shared Function PUG(ByRef EndDailyObj As EndDaily, rPromHeader As Promotion.PromotionHeader) As Boolean

        Dim CustNo As String
        Dim GroupCode As String
        Dim SumDiscAmt As Double
        Dim SumAmount As Double
        Dim PromotionObj As New Promotion
        Dim AccumulateObj As New Accumulate
        Dim ProductObj As New Product

        Dim rPromItem As New Promotion.PromotionItem
        Dim rPromStep As New Promotion.PromotionStep
        Dim rDiscount As New Promotion.PromotionDisc

        Try

            Dim ds As New DataSet
            EndDailyObj.Select_Customer_by_Promotion(ds, rPromHeader.PromType)

            For Each dr As DataRow In ds.Tables("Customer").Rows

                CustNo = CV.String(dr("CustNo"))

                Dim ds_Group As New DataSet
                ' The group list is reloaded for every customer, and PromGroupItem is refilled per
                ' group below with that customer's sums.
                PromotionObj.Select_PromotionGroup(ds_Group, rPromHeader.PromType, rPromHeader.PromNo)

                SumDiscAmt = 0
                SumAmount = 0

                For Each dr_group As Object In ds_Group.Tables("PromGroup").Rows

                    ' PromCode serves twice: it selects the group's items below, and it is looked
                    ' up later as the promotion item that carries the group's steps.
                    GroupCode = CV.String(dr_group.Item("PromCode"))

                    ' MinimumSKU is the number of group items with sales needed before the group
                    ' can earn anything.
                    Dim Min_SKU As Integer = CV.Integer(dr_group.Item("MinimumSKU"))
                    Dim BigUnit As Short = CV.Bit(dr_group.Item("BigUnit"))
                    Dim EqualPackSize As Boolean = CV.Bit(dr_group.Item("EqualPackSize"))

                    Dim CountOppositeGroup As Short = 0
                    Dim IsOrderOppositeGroup As Boolean = False
                    Dim SumStepQty As Integer = 0
                    Dim OtherStepQty As Integer = 0
                    Dim SumStepAmount As Single = 0

                    Dim SumBUQty_by_Item As Integer

                    Dim PG_ItemCode As String
                    Dim PG_MinOrder As Integer
                    Dim PG_SumQty As Integer
                    Dim PG_SumAmount As Single

                    Dim BigUnit_Factor As Single

                    Try
                        ' The PromGroupItem table is absent on the first group and throws, which
                        ' is ignored. Later groups clear the previous group's items so the sums
                        ' and counts below cover one group only.
                        ds_Group.Tables("PromGroupItem").Clear()
                    Catch ex As Exception
                    End Try

                    ' Each row carries the customer's summed quantity and amount for one group
                    ' item, along with the item's minimum order.
                    PromotionObj.Select_PromGroupItem_for_Accumulate(ds_Group, CustNo, GroupCode)

                    For Each dr_group_item As Object In ds_Group.Tables("PromGroupItem").Rows

                        PG_ItemCode = CV.String(dr_group_item.Item("ItemCode"))
                        PG_MinOrder = CV.Integer(dr_group_item.Item("MinimumOrder"))
                        PG_SumQty = CV.Integer(dr_group_item.Item("SumQty"))
                        PG_SumAmount = CV.Double(dr_group_item.Item("SumAmount"))

                        ' Every item in the group must reach its MinimumOrder. One item below its
                        ' minimum leaves the loop with IsOrderOppositeGroup False, and the whole
                        ' group earns nothing.
                        If PG_SumQty >= PG_MinOrder Then
                            IsOrderOppositeGroup = True

                            ' Only items with a positive amount count toward MinimumSKU and
                            ' contribute to the step quantity and amount.
                            If PG_SumAmount > 0 Then
                                CountOppositeGroup = CShort(CountOppositeGroup + 1)

                                If BigUnit = 1 Then
                                    'Q : Big Unit
                                    BigUnit_Factor = ProductObj.Get_BigUnitFactor(PG_ItemCode)
                                    If BigUnit_Factor > 0 Then
                                        ' Converts the item's units to whole big units with
                                        ' integer division. For example, 30 units with a factor of
                                        ' 12 counts as 2 big units.
                                        SumBUQty_by_Item = CInt(PG_SumQty \ BigUnit_Factor)
                                    End If
                                    SumStepQty = SumStepQty + SumBUQty_by_Item
                                End If

                                ' OtherStepQty keeps plain units and is used when the group is not
                                ' counted in big units. The amount sum is shared by both modes.
                                OtherStepQty = OtherStepQty + PG_SumQty
                                SumStepAmount = SumStepAmount + PG_SumAmount
                            End If

                        Else
                            IsOrderOppositeGroup = False
                            Exit For
                        End If

                        Application.DoEvents()

                    Next dr_group_item

                    'Must be check Dups Item
                    If IsOrderOppositeGroup AndAlso CountOppositeGroup >= Min_SKU Then
                        'Check step discount
                        PromotionObj.Get_PromotionItem(rPromItem, rPromHeader.PromType, rPromHeader.PromNo, GroupCode)
                        ' This point is reached only when no item fell below its minimum and the
                        ' count of selling items is at least MinimumSKU. For example, MinimumSKU 3
                        ' with two selling items skips the group.
                        If rPromItem.IsRecord Then
                            'Is Record Group by Accumulate
                            If BigUnit = 1 Then
                                ' The step search uses big-unit quantity when the BigUnit flag is
                                ' 1, and plain units otherwise. In both cases it uses the group's
                                ' summed amount.
                                PromotionObj.Get_PromotionStep_BigUnit(rPromStep, rPromItem, SumStepQty, SumStepAmount)
                            Else
                                PromotionObj.Get_PromotionStep(rPromStep, rPromItem, OtherStepQty, SumStepAmount)
                            End If

                            If rPromStep.IsRecord Then

                                'Get Real Discount from Group Step.
                                If BigUnit = 1 Then
                                    ' The discount is computed on the group totals as if they were
                                    ' a single item, using the same quantity basis as the step
                                    ' search.
                                    rDiscount = Promotion_StepDiscount(PromotionObj, rPromItem, SumStepQty, SumStepAmount)
                                    SumDiscAmt = SumDiscAmt + rDiscount.AllDisc
                                Else
                                    rDiscount = Promotion_StepDiscount(PromotionObj, rPromItem, OtherStepQty, SumStepAmount)
                                    SumDiscAmt = SumDiscAmt + rDiscount.AllDisc
                                End If

                                ' SumAmount collects the amount of every qualifying group for this
                                ' customer's accumulated discount row.
                                SumAmount = SumAmount + SumStepAmount

                                Dim xItemCode As String
                                ' Walks every item of the group, including those with zero sales,
                                ' to write the group's discount to each item's purchase row.
                                For Each dr_item As Object In ds_Group.Tables("PromGroupItem").Rows

                                    xItemCode = CV.String(dr_item.Item("ItemCode"))

                                    Dim rPUG As New Accumulate.PURCHASE
                                    ' Fetches this customer's purchase row for the group item
                                    ' under the PUG promotion type and number.
                                    EndDailyObj.Get_Purchase(rPUG, CustNo, rPromHeader.PromType, rPromHeader.PromNo, xItemCode)

                                    Dim item_factor As Single
                                    Dim qty_factor As Single
                                    If rPUG.IsRecord Then

                                        Select Case rPromItem.BreakBy.ToUpper
                                            Case "Q"
                                                item_factor = 0
                                                qty_factor = CSng(ProductObj.Get_UnitFactor(rPUG.ItemCode, rPUG.Qty))
                                                If rPromItem.DiscFor.ToUpper = "P" Then
                                                    item_factor = CSng((rDiscount.DiscPerAmt / SumStepAmount) * rPUG.Amount)
                                                    If BigUnit = 1 Then
                                                        item_factor = CSng(item_factor + (rDiscount.DiscBaht / SumStepQty * (rPUG.Qty \ qty_factor)))
                                                        Dim item_baht As Single = CSng(rDiscount.DiscBaht / SumStepQty * (rPUG.Qty \ qty_factor))
                                                    Else
                                                        item_factor = CSng(item_factor + (rDiscount.DiscBaht / OtherStepQty * rPUG.Qty))
                                                        Dim item_baht As Single = CSng(rDiscount.DiscBaht / OtherStepQty * rPUG.Qty)
                                                    End If
                                                Else
                                                    If BigUnit = 1 Then
                                                        item_factor = CSng(rDiscount.DiscBaht / SumStepQty * (rPUG.Qty \ qty_factor))
                                                        Dim item_baht As Single = CSng(rDiscount.DiscBaht / SumStepQty * (rPUG.Qty \ qty_factor))
                                                    Else
                                                        item_factor = CSng(rDiscount.AllDisc / OtherStepQty * rPUG.Qty)
                                                        Dim item_baht As Single = CSng(rDiscount.DiscBaht / OtherStepQty * rPUG.Qty)
                                                    End If
                                                    item_factor = CSng(item_factor + (rDiscount.DiscPerAmt / SumStepAmount * rPUG.Amount))
                                                End If

                                            Case "A"
                                                item_factor = CSng((rDiscount.AllDisc / SumStepAmount) * rPUG.Amount)
                                                Dim item_baht As Single = CSng(rDiscount.DiscBaht / SumStepAmount * rPUG.Amount)

                                        End Select

                                    End If

                                    ' The group's discount figures are copied unchanged onto each
                                    ' group item's purchase row before Update_Purchase_G.
                                    rPUG.ItemDisc = CSng(rDiscount.AllDisc)
                                    rPUG.DiscPerAmt = CSng(rDiscount.DiscPerAmt)
                                    rPUG.DiscBaht = CSng(rDiscount.DiscBaht)
                                    rPUG.DiscLevel1 = CSng(rDiscount.DiscLevel1)
                                    rPUG.DiscLevel2 = CSng(rDiscount.DiscLevel2)
                                    rPUG.DiscLevel3 = CSng(rDiscount.DiscLevel3)
                                    rPUG.ItemPoint = 0

                                    Result = EndDailyObj.Update_Purchase_G(rPUG)

                                Next dr_item

                                ' Free goods use the same quantity basis and group amount that
                                ' selected the step.
                                If BigUnit = 1 Then
                                    Result = Promotion_StepFree(EndDailyObj, rPromHeader, rPromItem, CustNo, SumStepQty, SumStepAmount)
                                Else
                                    Result = Promotion_StepFree(EndDailyObj, rPromHeader, rPromItem, CustNo, OtherStepQty, SumStepAmount)
                                End If

                            End If

                        End If
                    End If

                    Application.DoEvents()

                Next dr_group

                '##########################
                'Save PUGA.
                If SumDiscAmt > 0 Then
                    ' Built only when any group earned a discount. The existing row is fetched
                    ' first so its UseDiscAmt carries into the new balance.
                    Dim rPUGA As New Accumulate.AccumulateDiscount
                    AccumulateObj.Get_AccumulateDiscount(rPUGA, CustNo, rPromHeader.PromType, rPromHeader.PromNo)
                    rPUGA.TotalAmount = SumAmount
                    rPUGA.DiscAmt = CSng(SumDiscAmt)
                    ' As in PUI, the balance is the new total discount minus what the customer has
                    ' already used.
                    rPUGA.BalanceDiscAmt = rPUGA.DiscAmt - rPUGA.UseDiscAmt
                    ' The validity window and budget codes come from the PUG header, so every
                    ' customer row of this promotion shares them.
                    rPUGA.Alway = rPromHeader.UseAlway
                    rPUGA.StartDate = rPromHeader.UseStartDate
                    rPUGA.EndDate = rPromHeader.UseEndDate
                    rPUGA.BudgetCode = rPromHeader.Budget.BudgetCode
                    rPUGA.AccountCode = rPromHeader.Budget.AccountCode
                    rPUGA.SubAccountCode = rPromHeader.Budget.SubAccountCode
                    rPUGA.CostCenterCode = rPromHeader.Budget.CostCenterCode
                    Result = AccumulateObj.Save_AccumulateDiscount(rPUGA)
                End If

            Next dr

        Catch ex As Exception

            ' An exception stops all remaining customers and groups. Rows already written stay
            ' inside End_Purchase's transaction.
            Result = False

            MessageBox.Show(ex.Message, "PUG", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Computes the baht part from the promotion's break steps and then applies up to three
    ''' cascading percentage levels from the step that matches Qty and Amount. It returns the
    ''' breakdown as a PromotionDisc.
    ''' </summary>
    Friend Shared Function Promotion_StepDiscount(ByRef PromotionObj As Promotion, rPromItem As Promotion.PromotionItem, Qty As Integer, Amount As Double) As Promotion.PromotionDisc

        Dim ds As New DataSet

        Dim StepCnt As Integer
        Dim BreakAmount As Double
        Dim BreakQty As Integer = 0
        Dim BreakUnitFactor As Double = 0
        Dim BreakByBaht As Double = 0
        Dim BreakByPoint As Double = 0
        Dim BreakByDiscPercent As Double = 0
        Dim DiscBaht As Double = 0
        Dim DiscPerAmt As Double = 0
        Dim rStep As New Promotion.PromotionStep
        Dim rDiscount As New Promotion.PromotionDisc

        ' Working copies that the break loop consumes step by step. Qty and Amount stay intact for
        ' the per-PC rule and the percentage stage.
        Dim tmpQty As Integer = Qty
        Dim tmpAmount As Double = Amount

        Try

            ' The steps are walked in the order Select_PromotionStep returns them. The greedy
            ' remainder logic below depends on that order.
            PromotionObj.Select_PromotionStep(ds, rPromItem, Qty, Amount)

            For Each dr As DataRow In ds.Tables("PromotionStep").Rows

                ' Each row's own baht value is read here. DiscBaht is replaced with the
                ' accumulated break total only in the percentage stage below.
                DiscBaht = CV.Double(dr("DiscBaht"))

                Select Case rPromItem.BreakBy.ToUpper

                    Case "Q"

                        BreakQty = CV.Integer(dr("BreakQty"))
                        BreakUnitFactor = CV.Double(dr("BreakUnitFactor"))

                        ' In per-piece mode only the first step row counts. For example, Qty 25
                        ' with a unit factor of 12 and 5 baht per unit gives 25 \ 12 = 2, so 10
                        ' baht, and the loop ends.
                        If rPromItem.PerPC = 1 Then
                            BreakByBaht = (Qty \ BreakUnitFactor) * DiscBaht
                            Exit For
                        End If

                        ' Greedy break counting. With 25 units, a 10-unit step worth 50 applies
                        ' twice (100 baht) and leaves 5 units. A following 5-unit step worth 20
                        ' then adds 20, for 120 baht in total.
                        If tmpQty >= BreakQty Then

                            StepCnt = tmpQty \ BreakQty
                            BreakByBaht = BreakByBaht + (StepCnt * DiscBaht)

                            tmpQty = tmpQty - (StepCnt * BreakQty)

                        End If

                    Case "A"

                        BreakAmount = CV.Double(dr("BreakAmt"))

                        ' Amount breaks work the same way. For example, 2500 against a 1000 break
                        ' worth 50 applies twice for 100 baht and leaves 500 for later steps.
                        If tmpAmount >= BreakAmount Then
                            StepCnt = tmpAmount \ BreakAmount
                            BreakByBaht = BreakByBaht + (StepCnt * DiscBaht)

                            tmpAmount = tmpAmount - (StepCnt * BreakAmount)
                        End If

                    Case Else

                        BreakByBaht = 0

                End Select

                Application.DoEvents()

            Next dr

            ' The percentage levels come from the single step that matches the full Qty and
            ' Amount, not from the steps counted above.
            PromotionObj.Get_PromotionStep(rStep, rPromItem, Qty, Amount)
            If rStep.IsRecord Then

                Select Case rPromItem.DiscFor.ToUpper

                    Case "B"
                        'If First discount =  Baht.
                        DiscBaht = BreakByBaht
                        ' With baht applied first, each level works on what remains. For example,
                        ' amount 1000, 120 baht, 10% then 5% gives 88 at level 1 (on 880) and 39.6
                        ' at level 2 (on 792).
                        DiscPerAmt = (Amount - DiscBaht) * rStep.DiscPerLevel1 / 100
                        BreakByDiscPercent = (Amount - DiscBaht - DiscPerAmt) * rStep.DiscPerLevel2 / 100
                        BreakByPoint = (Amount - DiscBaht - DiscPerAmt - BreakByDiscPercent) * rStep.DiscPerLevel3 / 100

                    Case "P"
                        'If First discount = Percent.
                        DiscPerAmt = Amount * rStep.DiscPerLevel1 / 100
                        BreakByDiscPercent = (Amount - DiscPerAmt) * rStep.DiscPerLevel2 / 100
                        BreakByPoint = (Amount - DiscPerAmt - BreakByDiscPercent) * rStep.DiscPerLevel3 / 100
                        DiscBaht = BreakByBaht

                End Select

            End If

            ' AllDisc is the total of the baht and all three percentage parts, rounded to 2
            ' decimals: 247.6 for the baht-first example and 265 for the percent-first one.
            ' DiscPerAmt holds only the percentage parts, 127.6 and 145 respectively.
            rDiscount.AllDisc = System.Math.Round((DiscBaht + DiscPerAmt + BreakByDiscPercent + BreakByPoint), 2)
            rDiscount.DiscBaht = DiscBaht
            rDiscount.DiscLevel1 = rStep.DiscPerLevel1
            rDiscount.DiscLevel2 = rStep.DiscPerLevel2
            rDiscount.DiscLevel3 = rStep.DiscPerLevel3
            rDiscount.DiscPerAmt = System.Math.Round((DiscPerAmt + BreakByDiscPercent + BreakByPoint), 2)
            ' Level percentages and Point are copied from the matched step. They stay at their
            ' defaults when no step matched.
            rDiscount.Point = rStep.Point

        Catch ex As Exception
            ' On error, the partly filled rDiscount is still returned, and the caller carries on
            ' with it.
            MessageBox.Show(ex.Message, "Promotion_StepDiscount")
        End Try

        Return rDiscount

    End Function

    ''' <summary>
    ''' Walks the break steps of a promotion item and saves accumulated free-item rows for the
    ''' customer. Either free item 1 is expanded through its group, or up to four individual free
    ''' items are saved per qualifying step. Each free quantity is the step's free quantity times
    ''' the number of times the break fits.
    ''' </summary>
    Friend Shared Function Promotion_StepFree(ByRef EndDailyObj As EndDaily, rPromHeader As Promotion.PromotionHeader, rPromItem As Promotion.PromotionItem, xCustNo As String, Qty As Integer, Amount As Double) As Boolean

        Dim ds As New DataSet
        Dim Step_No As Integer
        Dim BreakQty As Integer
        Dim BreakAmount As Double
        Dim FreeQty As Integer = 0
        Dim rFreeItem1 As New Promotion.FreeItem
        Dim rFreeItem2 As New Promotion.FreeItem
        Dim rFreeItem3 As New Promotion.FreeItem
        Dim rFreeItem4 As New Promotion.FreeItem
        Dim FreeGroup As Short = 0
        Dim tmpStep As Integer
        Dim IsValidStep As Boolean = False
        Dim IsAccFree As Boolean = False

        Dim tmpQty As Integer = Qty
        Dim tmpAmount As Double = Amount

        Dim rAccFree As New Accumulate.AccumulateFreeItem
        Dim AccumulateObj As New Accumulate
        Dim PromotionObj As New Promotion


        Try

            ' The same step rows used for discounts are read here. Their BreakQty or BreakAmt
            ' decides how many times each step's free goods are earned.
            PromotionObj.Select_PromotionStep(ds, rPromItem, Qty, Amount)

            For Each dr As DataRow In ds.Tables("PromotionStep").Rows

                Step_No = CV.Integer(dr("Step"))
                BreakQty = CV.Integer(dr("BreakQty"))
                BreakAmount = CV.Double(dr("BreakAmt"))

                ' The FreeGroup bit switches between expanding free item 1 as a group and saving
                ' the four free-item slots individually.
                FreeGroup = CV.Bit(dr("FreeGroup"))

                ' The four free-item slots are overwritten from every step row, so each row is
                ' evaluated only with its own free items.
                rFreeItem1.ItemCode = CV.String(dr("FreeItemCode1"))
                rFreeItem1.Qty = CV.Integer(dr("FreeQty1"))
                rFreeItem1.UnitCode = CV.String(dr("FreeUnitCode1"))
                rFreeItem1.UnitFactor = CV.Double(dr("FreeUnitFactor1"))
                rFreeItem1.GLAccount = CV.String(dr("GLAccount1"))

                rFreeItem2.ItemCode = CV.String(dr("FreeItemCode2"))
                rFreeItem2.Qty = CV.Integer(dr("FreeQty2"))
                rFreeItem2.UnitCode = CV.String(dr("FreeUnitCode2"))
                rFreeItem2.UnitFactor = CV.Double(dr("FreeUnitFactor2"))
                rFreeItem2.GLAccount = CV.String(dr("GLAccount2"))

                rFreeItem3.ItemCode = CV.String(dr("FreeItemCode3"))
                rFreeItem3.Qty = CV.Integer(dr("FreeQty3"))
                rFreeItem3.UnitCode = CV.String(dr("FreeUnitCode3"))
                rFreeItem3.UnitFactor = CV.Double(dr("FreeUnitFactor3"))
                rFreeItem3.GLAccount = CV.String(dr("GLAccount3"))

                rFreeItem4.ItemCode = CV.String(dr("FreeItemCode4"))
                rFreeItem4.Qty = CV.Integer(dr("FreeQty4"))
                rFreeItem4.UnitCode = CV.String(dr("FreeUnitCode4"))
                rFreeItem4.UnitFactor = CV.Double(dr("FreeUnitFactor4"))
                rFreeItem4.GLAccount = CV.String(dr("GLAccount4"))

                Select Case rPromItem.BreakBy.ToUpper

                    Case "Q"
                        'Check per Qty.
                        If tmpQty >= BreakQty Then
                            'Cal. for Fetch Duplex Step.
                            tmpStep = tmpQty \ BreakQty
                            ' Greedy as in Promotion_StepDiscount. For example, 25 units against a
                            ' 10-unit break gives tmpStep 2 and leaves 5 units for the next step
                            ' row.
                            tmpQty = tmpQty - (tmpStep * BreakQty)
                            IsValidStep = True
                        Else
                            IsValidStep = False
                        End If

                    Case "A"
                        'Check per Amount.
                        If tmpAmount >= BreakAmount Then
                            'Cal. for Fetch Duplex Step.
                            tmpStep = tmpAmount \ BreakAmount
                            ' For example, amount 2500 against a 1000 break gives tmpStep 2 and
                            ' leaves 500 for the next row.
                            tmpAmount = tmpAmount - (tmpStep * BreakAmount)
                            IsValidStep = True
                        Else
                            IsValidStep = False
                        End If

                End Select

                IsAccFree = False

                ' In group mode, free item 1's code is passed as the group code. Its item list
                ' comes from Promotion_StepFreeGroup, and slots 2 to 4 are not used.
                If FreeGroup = 1 Then
                    'Free Item by Group.
                    If rFreeItem1.ItemCode <> "" Then
                        If IsValidStep Then

                            ' The free quantity scales with the break count. For example, 2 free
                            ' per break times tmpStep 2 gives 4.
                            FreeQty = rFreeItem1.Qty * tmpStep
                            Promotion_StepFreeGroup(AccumulateObj, rPromHeader, rPromItem, xCustNo, _
                                                    rFreeItem1.ItemCode, FreeQty, rFreeItem1.UnitCode, CSng(rFreeItem1.UnitFactor), rFreeItem1.GLAccount)

                        End If

                    End If

                Else
                    'Free Item by Item.
                    If rFreeItem1.ItemCode <> "" Then
                        If IsValidStep Then

                            FreeQty = rFreeItem1.Qty * tmpStep

                            ' A zero free quantity in the step row means nothing is saved for that
                            ' slot.
                            If FreeQty > 0 Then

                                ' The existing accumulated row for this customer and free item is
                                ' fetched first so its UseQty, the quantity already taken, is
                                ' available.
                                AccumulateObj.Get_AccumulateFreeItem(rAccFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, rFreeItem1.ItemCode)
                                rAccFree.PromType = rPromItem.PromType
                                rAccFree.PromNo = rPromItem.PromNo
                                rAccFree.CustNo = xCustNo
                                rAccFree.ItemCode = rFreeItem1.ItemCode
                                rAccFree.Qty = FreeQty
                                ' For example, 4 earned with 1 already used leaves a BalanceQty of
                                ' 3. The usage window and budget codes come from the promotion
                                ' header.
                                rAccFree.BalanceQty = rAccFree.Qty - rAccFree.UseQty
                                rAccFree.GLAccount = rFreeItem1.GLAccount
                                rAccFree.Alway = rPromHeader.UseAlway
                                rAccFree.StartDate = rPromHeader.UseStartDate
                                rAccFree.EndDate = rPromHeader.UseEndDate
                                rAccFree.BudgetCode = rPromHeader.Budget.BudgetCode
                                rAccFree.AccountCode = rPromHeader.Budget.AccountCode
                                rAccFree.SubAccountCode = rPromHeader.Budget.SubAccountCode
                                rAccFree.CostCenterCode = rPromHeader.Budget.CostCenterCode

                                ' Result keeps the outcome of the latest save. It is also what
                                ' this function returns.
                                Result = AccumulateObj.Save_AccumulateFreeItem(rAccFree)

                            End If

                        End If

                    End If

                    ' Slots 2 to 4 repeat the slot 1 logic with their own item code, quantity and
                    ' GL account, each saved under its own free item code.
                    If Not IsAccFree Then
                        If rFreeItem2.ItemCode <> "" Then
                            If IsValidStep Then

                                FreeQty = rFreeItem2.Qty * tmpStep

                                If FreeQty > 0 Then
                                    AccumulateObj.Get_AccumulateFreeItem(rAccFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, rFreeItem2.ItemCode)
                                    rAccFree.IsRecord = False
                                    rAccFree.CustNo = xCustNo
                                    rAccFree.PromType = rPromItem.PromType
                                    rAccFree.PromNo = rPromItem.PromNo
                                    rAccFree.ItemCode = rFreeItem2.ItemCode
                                    rAccFree.Qty = FreeQty
                                    rAccFree.BalanceQty = rAccFree.Qty - rAccFree.UseQty
                                    rAccFree.GLAccount = rFreeItem2.GLAccount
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

                    If Not IsAccFree Then
                        If rFreeItem3.ItemCode <> "" Then
                            If IsValidStep Then

                                FreeQty = rFreeItem3.Qty * tmpStep

                                If FreeQty > 0 Then
                                    AccumulateObj.Get_AccumulateFreeItem(rAccFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, rFreeItem3.ItemCode)
                                    rAccFree.IsRecord = False
                                    rAccFree.CustNo = xCustNo
                                    rAccFree.PromType = rPromItem.PromType
                                    rAccFree.PromNo = rPromItem.PromNo
                                    rAccFree.ItemCode = rFreeItem3.ItemCode
                                    rAccFree.Qty = FreeQty
                                    rAccFree.BalanceQty = rAccFree.Qty - rAccFree.UseQty
                                    rAccFree.GLAccount = rFreeItem3.GLAccount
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

                    If Not IsAccFree Then
                        If rFreeItem4.ItemCode <> "" Then
                            If IsValidStep Then

                                FreeQty = rFreeItem4.Qty * tmpStep

                                If FreeQty > 0 Then
                                    AccumulateObj.Get_AccumulateFreeItem(rAccFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, rFreeItem4.ItemCode)
                                    rAccFree.IsRecord = False
                                    rAccFree.CustNo = xCustNo
                                    rAccFree.PromType = rPromItem.PromType
                                    rAccFree.PromNo = rPromItem.PromNo
                                    rAccFree.ItemCode = rFreeItem4.ItemCode
                                    rAccFree.Qty = FreeQty
                                    rAccFree.BalanceQty = rAccFree.Qty - rAccFree.UseQty
                                    rAccFree.GLAccount = rFreeItem4.GLAccount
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

                End If

                ' Runs once per step row, so the UI stays responsive while many steps are saved.
                Application.DoEvents()

            Next dr

        Catch ex As Exception

            ' Any exception stops the remaining step rows and is reported with the routine's
            ' caption. Saves already made stay in the surrounding transaction.
            Result = False
            MessageBox.Show(ex.Message, "Promotion_StepFree")

        End Try


        Return Result

    End Function

    ''' <summary>
    ''' Saves an accumulated free-item row for an item of the given group, with the same key,
    ''' balance, window and budget fields as Promotion_StepFree. The loop leaves after the first row
    ''' in every branch, so at most one row is written per call.
    ''' </summary>
    Private Shared Function Promotion_StepFreeGroup(ByRef AccumulateObj As Accumulate, rPromHeader As Promotion.PromotionHeader, rPromItem As Promotion.PromotionItem, xCustNo As String, xGroupCode As String, xFreeQty As Integer, xFreeUnitCode As String, xFreeUnitFactor As Single, xFreeGLAccount As String) As Boolean

        Dim rtn As Boolean = False
        Dim ds As New DataSet
        Dim ItemCode As String = ""

        Dim rAccFree As New Accumulate.AccumulateFreeItem
        Dim PromotionObj As New Promotion

        Try
            ' Lists the items belonging to the group code passed in, which Promotion_StepFree
            ' takes from free item 1.
            PromotionObj.Select_PromotionGroupItem(ds, xGroupCode)

            For Each dr As DataRow In ds.Tables("PromGroupItem").Rows

                ItemCode = CV.String(dr.Item("ItemCode"))

                ' A non-positive free quantity saves nothing and ends the loop.
                If xFreeQty > 0 Then

                    ' Fetching first preserves the item's UseQty, so the balance reflects earlier
                    ' use. For example, 6 free with 2 used leaves 4.
                    AccumulateObj.Get_AccumulateFreeItem(rAccFree, rPromItem.PromType, rPromItem.PromNo, xCustNo, ItemCode)
                    rAccFree.IsRecord = False
                    rAccFree.CustNo = xCustNo
                    rAccFree.PromType = rPromItem.PromType
                    rAccFree.PromNo = rPromItem.PromNo
                    rAccFree.ItemCode = ItemCode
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
                    rtn = AccumulateObj.Save_AccumulateFreeItem(rAccFree)

                    If Not rtn Then
                        Exit For
                    Else : Exit For
                    End If
                Else
                    Exit For
                End If
            Next dr

            rtn = True

        Catch ex As Exception

            ' Only an exception yields False here. The error is also shown in a message box
            ' captioned with this routine's name.
            rtn = False
            MessageBox.Show(ex.Message, "Promotion_StepFreeGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return rtn

    End Function

    ''' <summary>
    ''' Walks the step rows like Promotion_StepDiscount, but multiplies each step count by the row's
    ''' Point value into BreakByPoint. In per-piece mode it uses only the first row.
    ''' </summary>
    Private Shared Function Promotion_StepPoint(ByRef PromotionObj As Promotion, rPromItem As Promotion.PromotionItem, Qty As Integer, Amount As Double) As Single

        Dim _point As Integer
        Dim StepCnt As Integer
        Dim BreakAmount As Double
        Dim BreakQty As Integer
        Dim BreakUnitFactor As Single
        Dim BreakByPoint As Integer

        Dim tmpQty As Integer = Qty
        Dim tmpAmount As Double = Amount

        Try

            Dim ds As New DataSet
            PromotionObj.Select_PromotionStep(ds, rPromItem, Qty, Amount)

            For Each dr As DataRow In ds.Tables("PromotionStep").Rows

                ' Each step row's Point is read into _point before the break logic for that row.
                _point = CV.Double(dr("Point"))

                Select Case rPromItem.BreakBy.ToUpper

                    Case "Q"

                        BreakQty = CV.Integer(dr("BreakQty"))
                        BreakUnitFactor = CV.Double(dr("BreakUnitFactor"))

                        ' Per-piece example: Qty 25, unit factor 12 and 3 points give 25 \ 12 = 2,
                        ' so 6 points, and the loop ends.
                        If rPromItem.PerPC = 1 Then
                            BreakByPoint = (Qty \ BreakUnitFactor) * _point
                            Exit For
                        End If

                        ' Greedy example: 25 units with a 10-unit step worth 3 points gives 2
                        ' steps for 6 points and leaves 5 units.
                        If tmpQty >= BreakQty Then

                            StepCnt = tmpQty \ BreakQty
                            BreakByPoint = BreakByPoint + (StepCnt * _point)

                            tmpQty = tmpQty - (StepCnt * BreakQty)

                        End If

                    Case "A"

                        BreakAmount = CV.Double(dr("BreakAmt"))

                        If tmpAmount >= BreakAmount Then
                            ' Amount breaks behave the same. For example, 2500 against a 1000
                            ' break worth 3 points gives 6 points and leaves 500.
                            StepCnt = tmpAmount \ BreakAmount
                            BreakByPoint = BreakByPoint + (StepCnt * _point)

                            tmpAmount = tmpAmount - (StepCnt * BreakAmount)
                        End If

                    Case Else

                        BreakByPoint = 0

                End Select

                Application.DoEvents()

            Next dr

        Catch ex As Exception
            ' Errors reset _point to 0 and are shown in a message box.
            _point = 0
            MessageBox.Show(ex.Message, "Promotion_StepPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _point

    End Function

    ''' <summary>
    ''' Reads sequence, item, ordered quantity, unit, amount and VAT status from each OrderDetail
    ''' row of a locally created DataSet. It reports through the Shared Result field.
    ''' </summary>
    Friend Shared Function Point_Promotion_Item(ByRef EndDailyObj As EndDaily, xCustNo As String) As Double

        Dim ds As New DataSet

        Try

            For Each dr As DataRow In ds.Tables("OrderDetail").Rows

                Dim Seq As Short = CV.Integer(dr("Seq"))
                Dim ItemCode As String = CV.String(dr("ItemCode"))
                Dim Qty As Integer = CV.Integer(dr("OrderQty"))
                Dim UnitCode As String = CV.String(dr("UnitCode"))
                Dim Amount As Double = CV.Double(dr("Amount"))
                Dim VatStatus As String = CV.String(dr("VatStatus"))


                Application.DoEvents()

            Next dr

            ' Success and failure are recorded only in the Shared Result field, and the message
            ' box caption differs from the method name.
            Result = True

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Discount_PromotionItem")
            Result = False

        End Try

    End Function


#Region " StructureResultInfo "
    ''' <summary>
    ''' Outcome record passed ByRef into, and returned from, each End_ routine. Success is paired
    ''' with SuccessText "Success" or "Fail", and ErrorText holds the exception message on failure.
    ''' EndName is not assigned anywhere in this class.
    ''' </summary>
    Public Structure ResultInfo
        Friend EndName As String
        Friend Success As Boolean
        Friend SuccessText As String
        Friend ErrorText As String
    End Structure
#End Region

End Class
