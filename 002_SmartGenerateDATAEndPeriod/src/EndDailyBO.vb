''' <summary>
''' Runs end-of-day batch jobs that recompute promotion actuals and rebuild customers' accumulated
''' discounts and free goods, each End_ entry point working inside one database transaction and
''' reporting through a ResultInfo value, a WinForms progress bar and message boxes. The target jobs
''' read the headers for a date, fill actual figures from transactions, roll them up level by level,
''' write each level back and then mark end of day. End_Purchase deletes and recreates purchase rows
''' for the PUI and PUG promotion headers, then PUI and PUG price them through
''' Promotion_StepDiscount and Promotion_StepFree and save accumulated discounts. The shared Result
''' field is overwritten by each save or update, and PUI, PUG and Promotion_StepFree return it. The
''' helpers catch and show their own exceptions, so an exception inside them never reaches the
''' rollback of the End_ method that called them.
''' </summary>
Public Class EndDailyBO
#Region " Report Data Set "
    ''' <summary>
    ''' Outcome passed back by each End_ method. Those methods set Success, SuccessText ("Success"
    ''' or "Fail") and ErrorText (empty, or the exception message). EndName is never assigned here,
    ''' so it keeps whatever the caller put into the ByRef argument.
    ''' </summary>
    Public Structure ResultInfo
        Friend EndName As String
        Friend Success As Boolean
        Friend SuccessText As String
        Friend ErrorText As String
    End Structure
#End Region
    Private _user_cancel As Boolean = False
    ''' <summary>
    ''' Shared by every call on every instance. Each update or save below overwrites it, and PUI,
    ''' PUG and Promotion_StepFree return it, so a method whose loops do no work returns whatever an
    ''' earlier call left here.
    ''' </summary>
    Private Shared Result As Boolean = False

    ''' <summary>
    ''' Stores a cancel request in _user_cancel. Only a setter exists, so the value cannot be read
    ''' back through this property.
    ''' </summary>
    Friend WriteOnly Property UserCancel() As Boolean
        Set(ByVal Value As Boolean)
            _user_cancel = Value
        End Set
    End Property

    ''' <summary>
    ''' Recomputes actual amounts and quantities for every promotion target header of
    ''' LANRERO.CurrentDate in one transaction. Sales rows are filled from transactions, each detail
    ''' row is the sum of the sales rows for its item, and the header is the sum of the detail rows.
    ''' The same result_info is filled, returned and also handed back through ByRef, so callers can
    ''' use either.
    ''' </summary>
    Friend Shared Function End_Free_SpecialTarget(ByRef result_info As ResultInfo, ByRef progress As System.Windows.Forms.ProgressBar) As ResultInfo

        ' EndDailyObj owns the transaction and every target read and write. Transac supplies the
        ' actual figures and the end-of-day mark.
        Dim EndDailyObj As New FreeSPTarget
        Dim Transac As New Transac
        Dim ds As New DataSet
        Dim SalesNo As String
        Dim ItemCode As String
        Dim TargetCode As String
        Dim StartDate As String
        Dim EndDate As String
        Dim Alway As Int16
        Dim ActualAmt As Double
        Dim ActualQty As Integer
        Dim AllActualAmt As Double
        Dim AllActualQty As Integer
        '---------------------------------
        Dim AllActualPromAmt As Double
        Dim AllActualPromQty As Integer
        ' The bar runs from 0 to the header count set after the select, one step per header.
        Progress.Minimum = 0
        Progress.Value = 0

        ' Begun before the first read, so the header, detail and sales updates for all targets are
        ' committed together, or rolled back together by the Catch.
        EndDailyObj.BEGIN_TRANS()
        Try
            EndDailyObj.Select_TargetHeader(ds, LANRERO.CurrentDate)
            ' With no header rows the loop is skipped, and the method still marks end of day,
            ' commits and reports Success.
            Progress.Maximum = ds.Tables("PromTargetHeader").Rows.Count
            Dim r As DataRow
            For Each r In ds.Tables("PromTargetHeader").Rows
                TargetCode = CV.String(r("TargetCode"))
                StartDate = CV.String(r("StartDate"))
                EndDate = CV.String(r("EndDate"))
                Alway = CV.Bit(r("Alway"))
                ' An Alway value of 1 marks an open-ended target. Its stored EndDate is ignored
                ' and actuals are counted up to the current date.
                If Alway = 1 Then
                    EndDate = LANRERO.CurrentDate
                End If
                '---------------Clear Ds ข้อมูลเก๊า------------------------------
                Try
                    ' Empties the previous target's sales rows before this target's rows are
                    ' loaded, so the per-item sums below see only this target. On the first pass
                    ' the table does not exist yet, Tables returns Nothing, and the empty Catch
                    ' swallows the resulting error.
                    ds.Tables("PromTargetSales").Clear()
                Catch ex As Exception
                End Try
                '----------------------------------------------------------------
                EndDailyObj.Select_TargetSales(ds, TargetCode)
                Dim r_ As DataRow
                For Each r_ In ds.Tables("PromTargetSales").Rows
                    SalesNo = CV.String(r_("SalesNo"))
                    ItemCode = CV.String(r_("ItemCode"))
                    ' Actuals are looked up per SalesNo and ItemCode between StartDate and
                    ' EndDate. They are stored in the in-memory row, which feeds the per-item sums
                    ' and is written back further down.
                    ActualAmt = Transac.Get_FreeSpecial_Amount(TargetCode, StartDate, EndDate, SalesNo, ItemCode)
                    ActualQty = Transac.Get_FreeSpecial_Qty(TargetCode, StartDate, EndDate, SalesNo, ItemCode)
                    r_("ActualAmt") = ActualAmt
                    r_("ActualQty") = ActualQty
                    ' Lets the form repaint and handle input during long loops; the same call
                    ' recurs in every loop below.
                    Application.DoEvents()
                Next
                '-----------------------------------------------------------
                '---------------Clear Ds ข้อมูลเก๊า-----------------------------
                Try
                    ' Same reset for the detail table, again tolerating its absence on the first
                    ' target.
                    ds.Tables("PromTargetDetail").Clear()
                Catch ex As Exception
                End Try
                '-------------------------------
                EndDailyObj.Select_TargetDetail(ds, TargetCode)
                Dim r__ As DataRow
                For Each r__ In ds.Tables("PromTargetDetail").Rows
                    ItemCode = CV.String(r__("ItemCode"))
                    ' Each detail item receives the sum over this target's sales rows that have
                    ' the same ItemCode. For example, sales rows of 100 and 50 for one item give
                    ' that detail row 150.
                    AllActualAmt = CV.Double(ds.Tables("PromTargetSales").Compute("SUM(ActualAmt)", "ItemCode = " & CSQ(ItemCode)))
                    AllActualQty = CV.Integer(ds.Tables("PromTargetSales").Compute("SUM(ActualQty)", "ItemCode = " & CSQ(ItemCode)))
                    r__("ActualAmt") = AllActualAmt
                    r__("ActualQty") = AllActualQty
                    Application.DoEvents()
                Next
                '-----------------------------------------------------------


                '-------------------------------------------------------------
                AllActualPromAmt = CV.Double(ds.Tables("PromTargetDetail").Compute("SUM(ActualAmt)", ""))
                ' An empty filter makes Compute sum every detail row, so the header total covers
                ' all items. Detail rows of 150 and 80 give a header amount of 230.
                AllActualPromQty = CV.Integer(ds.Tables("PromTargetDetail").Compute("SUM(ActualQty)", ""))
                r("ActualAmt") = AllActualPromAmt
                r("ActualQty") = AllActualPromQty
                '-------------------------------------------------------------
                Dim _ActualAmt As Double = 0
                Dim _ActualQty As Integer = 0

                ' Persists the header first, then each detail row, then each sales row. Result is
                ' overwritten by every call and never tested, so an update that returns False does
                ' not stop the run; only an exception reaches the rollback.
                Result = EndDailyObj.Update_PromTargetHeader_Actual(TargetCode, AllActualPromAmt, AllActualPromQty)
                Dim rDetail As DataRow
                For Each rDetail In ds.Tables("PromTargetDetail").Rows
                    ItemCode = CV.String(rDetail("ItemCode"))
                    _ActualAmt = CV.Double(rDetail("ActualAmt"))
                    _ActualQty = CV.Integer(rDetail("ActualQty"))
                    Result = EndDailyObj.Update_PromTargetDetail_Actual(TargetCode, ItemCode, _ActualAmt, _ActualQty)
                    Application.DoEvents()
                Next
                Dim rSales As DataRow
                For Each rSales In ds.Tables("PromTargetSales").Rows
                    SalesNo = CV.String(rSales("SalesNo"))
                    ItemCode = CV.String(rSales("ItemCode"))
                    _ActualAmt = CV.Double(rSales("ActualAmt"))
                    _ActualQty = CV.Integer(rSales("ActualQty"))
                    Result = EndDailyObj.Update_PromTargetSales_Actual(TargetCode, SalesNo, ItemCode, _ActualAmt, _ActualQty)
                    Application.DoEvents()
                Next
                ' One step per finished header. Update repaints the bar immediately instead of
                ' waiting for the next idle paint.
                Progress.Value += 1
                Progress.Update()
                System.Windows.Forms.Application.DoEvents()
            Next
            ' Marks end of day only after every target has been processed and before the commit,
            ' so an exception here still rolls back all target updates.
            Transac.Update_EndDaily()
            EndDailyObj.COMMIT_TRANS()
            result_info.Success = True
            result_info.SuccessText = "Success"
            result_info.ErrorText = ""
            Return result_info
        Catch ex As Exception
            ' Discards every target update of this run, puts the exception message into
            ' result_info and also shows it. The call therefore returns normally instead of
            ' throwing.
            EndDailyObj.ROLLBACK_TRANS()
            result_info.Success = False
            result_info.SuccessText = "Fail"
            result_info.ErrorText = ex.Message
            MessageBox.Show(ex.Message, "End_FreeSpecialTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return result_info
        End Try

    End Function

    ''' <summary>
    ''' Recomputes the actual free quantity and amount for each promotion header of the given
    ''' currentDate. The figures are written back in one transaction on PromObj, and end of day is
    ''' marked before the commit.
    ''' </summary>
    Friend Shared Function End_Free_TradePromotionTarget(ByVal currentDate As String, ByRef result_info As ResultInfo, ByRef progress As System.Windows.Forms.ProgressBar) As ResultInfo
        Dim PromObj As New Promotion
        Dim Transac As New Transac
        Dim ds As New DataSet
        Dim Actual_Free_Qty As Integer
        Dim Actual_Free_Amt As Double
        Dim PromNo As String
        Dim PromType As String
        progress.Value = 0
        progress.Minimum = 0
        PromObj.BEGIN_TRANS()
        Try
            PromType = ""
            PromNo = ""
            Actual_Free_Qty = 0
            Actual_Free_Amt = 0
            ' Loads the headers for currentDate into the PromHeader table; each row is handled
            ' once, keyed by PromType and PromNo.
            PromObj.Select_PromHeader(ds, currentDate)
            progress.Maximum = ds.Tables("PromHeader").Rows.Count
            Dim r as DataRow
            for each r in ds.Tables("PromHeader").Rows
                PromType = CV.String(r("PromType"))
                PromNo = CV.String(r("PromNo"))
                ' Free quantity and amount are taken from transactions for this PromType and
                ' PromNo.
                Actual_Free_Qty = Transac.Get_Free_ActualQty(PromType, PromNo)
                Actual_Free_Amt = Transac.Get_Free_ActualAmt(PromType, PromNo)
                ' The update result only lands in the shared Result and is not checked; only
                ' exceptions lead to the rollback below.
                Result = PromObj.Update_Actual(PromType, PromNo, Actual_Free_Qty, Actual_Free_Amt)
                System.Windows.Forms.Application.DoEvents()
            Next
            ' Marks end of day before committing, so a failure here also rolls back the header
            ' updates.
            Transac.Update_EndDaily()
            PromObj.COMMIT_TRANS()
            result_info.Success = True
            result_info.SuccessText = "Success"
            result_info.ErrorText = ""
            Return result_info
        Catch ex As Exception
            PromObj.ROLLBACK_TRANS()
            result_info.Success = False
            result_info.SuccessText = "Fail"
            result_info.ErrorText = ex.Message
            MessageBox.Show(ex.Message, "End_Free_TradePromotionTarget", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return result_info
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the purchase-based promotions in one transaction. It fetches the PUI and PUG
    ''' promotion headers, deletes existing purchase rows together with both promotions' accumulated
    ''' discounts and free items, recreates purchase rows for each promotion, and then runs PUI and
    ''' PUG to price them. The deletes run first so that pricing starts from the rows just created.
    ''' </summary>
    Friend Shared Function End_Purchase(ByRef result_info As ResultInfo, ByRef progress As System.Windows.Forms.ProgressBar) As ResultInfo
        Dim EndDailyObj As New EndDaily
        Dim PromotionObj As New Promotion
        Dim AccumulateObj As New Accumulate
        ' Both headers are filled by Get_Promotion_Header from the type codes PUI and PUG. Their
        ' PromType and PromNo key every delete and create below.
        Dim PARAMETER_PUI As New Promotion.PromotionHeader
        Dim PARAMETER_PUG As New Promotion.PromotionHeader

        progress.Value = 0
        progress.Minimum = 0

        EndDailyObj.BEGIN_TRANS()
        Try
            PromotionObj.Get_Promotion_Header(PARAMETER_PUI, "PUI")
            PromotionObj.Get_Promotion_Header(PARAMETER_PUG, "PUG")
            ' Clears everything before anything is recreated. The accumulated discount and
            ' free-item rows are deleted per header, using each header's PromType and PromNo.
            EndDailyObj.Delete_Purchase()
            AccumulateObj.Delete_AccumulateDiscount(PARAMETER_PUI.PromType, PARAMETER_PUI.PromNo)
            AccumulateObj.Delete_AccumulateFreeItem(PARAMETER_PUI.PromType, PARAMETER_PUI.PromNo)
            AccumulateObj.Delete_AccumulateDiscount(PARAMETER_PUG.PromType, PARAMETER_PUG.PromNo)
            AccumulateObj.Delete_AccumulateFreeItem(PARAMETER_PUG.PromType, PARAMETER_PUG.PromNo)
            ' Recreates the purchase rows that PUI and PUG price next.
            EndDailyObj.Create_Purchase_by_Promotion(PARAMETER_PUI)
            EndDailyObj.Create_Purchase_by_Promotion(PARAMETER_PUG)

            ' Both helpers catch their own exceptions, show them and return False. The returned
            ' value only lands in Result and is not tested, so the commit below runs either way.
            Result = PUI(EndDailyObj, PARAMETER_PUI)
            Result = PUG(EndDailyObj, PARAMETER_PUG)

            EndDailyObj.COMMIT_TRANS()
            result_info.Success = True
            result_info.SuccessText = "Success"
            result_info.ErrorText = ""
            Return result_info
        Catch ex As Exception
            ' Rolls back the work done under EndDailyObj's transaction, then reports and shows the
            ' error.
            EndDailyObj.ROLLBACK_TRANS()
            result_info.Success = False
            result_info.SuccessText = "Fail"
            result_info.ErrorText = ex.Message
            MessageBox.Show(ex.Message, "End_Purchase", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return result_info
        End Try

    End Function

    ''' <summary>
    ''' Prices item-level purchases. For each customer of the promotion type, it reads that
    ''' customer's purchase rows for this promotion. Each item that belongs to the promotion and
    ''' reaches a step gets its discount computed and written onto its purchase row, gets its free
    ''' goods recorded, and is added to the discount and amount totals. A customer whose total
    ''' discount is positive gets an accumulated-discount record. Returns the shared Result, that
    ''' is, the last save or update outcome, or False after an exception.
    ''' </summary>
    Friend Shared Function PUI(ByRef EndDailyObj As EndDaily, ByVal rPUIH As Promotion.PromotionHeader) As Boolean
        Try
            Dim CustNo As String
            Dim ItemCode As String
            Dim Qty As Integer
            Dim Amount As Single
            Dim PromAmount As Single
            Dim PromObj As New Promotion
            Dim Accumulate As New Accumulate
            Dim d1 As DataSet
            Dim d2 As DataSet
            Dim PromItem As New Promotion.PromotionItem
            Dim PromStep As New Promotion.PromotionStep
            Dim PromDisc As New Promotion.PromotionDisc
            Dim PURCHASE As New Accumulate.PURCHASE
            Dim AccDiscount As New Accumulate.AccumulateDiscount
            Dim Sum_Amount As Double
            d1 = New DataSet
            ' Customers are selected by promotion type only; each customer's rows are then
            ' narrowed to this PromNo.
            EndDailyObj.Select_Customer_by_Promotion(d1, rPUIH.PromType)
            Dim r1 As DataRow
            Dim r2 As DataRow
            Sum_Amount = 0
            For Each r1 In d1.Tables("Customer").Rows
                CustNo = CV.String(r1("CustNo"))
                d2 = New DataSet
                ' A fresh DataSet per customer, so the Purchase table holds only this customer's
                ' rows for this promotion.
                EndDailyObj.Select_Purchase(d2, rPUIH.PromType, rPUIH.PromNo, CustNo)
                PromAmount = 0
                ' Both totals restart for every customer.
                Sum_Amount = 0
                For Each r2 In d2.Tables("Purchase").Rows
                    ItemCode = CV.String(r2("ItemCode"))
                    Qty = CV.Integer(r2("Qty"))
                    Amount = CV.Single(r2("Amount"))
                    PromObj.Get_PromotionItem(PromItem, rPUIH.PromType, rPUIH.PromNo, ItemCode)
                    ' Items absent from the promotion, or whose Qty and Amount reach no step, add
                    ' nothing to either total and leave their purchase row untouched.
                    If PromItem.IsRecord Then
                        PromObj.Get_PromotionStep(PromStep, PromItem, Qty, Amount)
                        If PromStep.IsRecord Then
                            ' The discount is priced on this single item's quantity and amount.
                            ' AllDisc is the baht part plus the percentage amounts, rounded to two
                            ' decimals.
                            PromDisc = Promotion_StepDiscount(PromObj, PromItem, Qty, Amount)
                            PromAmount = PromAmount + PromDisc.AllDisc
                            Sum_Amount = Sum_Amount + Amount
                            '--------------------------------------------
                            PURCHASE.IsRecord = True
                            ' Keys the purchase row by header, customer and item, then copies the
                            ' discount breakdown. DiscLevel1 to 3 carry the step percentages and
                            ' DiscPerAmt the baht value of those percentages. Points are written
                            ' as 0.
                            PURCHASE.PromType = rPUIH.PromType
                            PURCHASE.PromNo = rPUIH.PromNo
                            PURCHASE.CustNo = CustNo
                            PURCHASE.ItemCode = ItemCode
                            PURCHASE.ItemDisc = PromDisc.AllDisc
                            PURCHASE.DiscPerAmt = PromDisc.DiscPerAmt
                            PURCHASE.DiscBaht = PromDisc.DiscBaht
                            PURCHASE.DiscLevel1 = PromDisc.DiscLevel1
                            PURCHASE.DiscLevel2 = PromDisc.DiscLevel2
                            PURCHASE.DiscLevel3 = PromDisc.DiscLevel3
                            PURCHASE.ItemPoint = 0
                            Result = EndDailyObj.Update_Purchase_I(PURCHASE)

                            ' Free goods use the same item Qty and Amount, so one purchase earns
                            ' both its discount and its free items.
                            Result = Promotion_StepFree(EndDailyObj, rPUIH, PromItem, CustNo, Qty, Amount)

                        End If
                    End If
                    Application.DoEvents()
                Next '<- PUI ItemDetail
                ' Saved only when the customer's discount is above zero. When reached from
                ' End_Purchase, a customer with no qualifying item is left with no accumulated
                ' record, because the old ones were deleted first.
                If Not PromAmount <= 0 Then
                    ' Reads the existing record first so that UseDiscAmt is kept. BalanceDiscAmt
                    ' is the new total discount minus what has been used: DiscAmt 500 and
                    ' UseDiscAmt 120 give a balance of 380.
                    Accumulate.Get_AccumulateDiscount(AccDiscount, rPUIH.PromType, rPUIH.PromNo, CustNo)
                    AccDiscount.TotalAmount = Sum_Amount
                    AccDiscount.DiscAmt = PromAmount
                    AccDiscount.BalanceDiscAmt = AccDiscount.DiscAmt - AccDiscount.UseDiscAmt
                    ' The validity period and budget coding come from the promotion header, not
                    ' from the purchase rows.
                    AccDiscount.Alway = rPUIH.UseAlway
                    AccDiscount.StartDate = rPUIH.UseStartDate
                    AccDiscount.EndDate = rPUIH.UseEndDate
                    AccDiscount.BudgetCode = rPUIH.Budget.BudgetCode
                    AccDiscount.AccountCode = rPUIH.Budget.AccountCode
                    AccDiscount.SubAccountCode = rPUIH.Budget.SubAccountCode
                    AccDiscount.CostCenterCode = rPUIH.Budget.CostCenterCode
                    Result = Accumulate.Save_AccumulateDiscount(AccDiscount)

                End If

            Next '<- PUI Customer
        Catch ex As Exception
            ' The failure is only shown and returned; nothing here rolls back the caller's
            ' transaction.
            Result = False
            MessageBox.Show(ex.Message, "PUI", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Prices group promotions per customer. For each group, it loads the customer's summed
    ''' quantity and amount per group item. A group qualifies only if every item reaches its
    ''' MinimumOrder and at least MinimumSKU items have a positive amount. A qualifying group is
    ''' priced as one promotion item on its combined amount and combined quantity (big units when
    ''' BigUnit is 1). The result is stamped on each item's purchase row and free goods are
    ''' recorded. All group discounts are then saved as one accumulated discount per customer.
    ''' </summary>
    Friend Shared Function PUG(ByRef EndDailyObj As EndDaily, ByVal rPromHeader As Promotion.PromotionHeader) As Boolean
        Try
            Dim d1 As DataSet
            Dim d2 As DataSet
            Dim PromObj As New Promotion
            Dim CustNo As String
            Dim PromAmount As Double
            Dim AccObj As New Accumulate
            Dim ProductObj As New Product

            Dim PromDisc As New Promotion.PromotionDisc
            Dim PromItem As New Promotion.PromotionItem
            Dim PromStep As New Promotion.PromotionStep
            Dim BudgetData As New Promotion.BudgetData


            Dim BigUnit As Int16
            Dim EqualPackSize_ As Int16
            Dim IsAccept As Boolean


            Dim QtyCondition As Int16
            Dim QtyGroup As Integer
            Dim ItemCode As String
            Dim PromCode As String
            Dim MinimumPromQty As Integer
            Dim MinimumItemQty As Integer
            Dim PromAmount_Condition As Single


            Dim BF As Single
            Dim BF_Qty As Integer
            Dim Group_Qty As Integer
            Dim Group_BigQty As Integer
            Dim Group_Amt As Single
            Dim UnitFactor As Single
            Dim PURCHASE_G As Accumulate.PURCHASE

            Dim LVL1, LVL2 As Single

            Dim Sum_Amount As Double


            d1 = New DataSet
            EndDailyObj.Select_Customer_by_Promotion(d1, rPromHeader.PromType)
            Dim r1 As DataRow
            For Each r1 In d1.Tables("Customer").Rows
                CustNo = CV.String(r1("CustNo"))
                '---------------------------------------------------------------------------------------
                d2 = New DataSet
                ' Groups are reloaded into a fresh DataSet for each customer, so the PromGroupItem
                ' table below starts empty for every customer.
                PromObj.Select_PromotionGroup(d2, rPromHeader.PromType, rPromHeader.PromNo)
                ' Nothing sets these Doubles to 0. Both totals cover all groups of one customer.
                PromAmount = Nothing
                Sum_Amount = Nothing

                Dim r2 As Object
                For Each r2 In d2.Tables("PromGroup").Rows
                    PromCode = CV.String(r2.Item("PromCode"))
                    MinimumPromQty = CV.Integer(r2.Item("MinimumSKU"))
                    BigUnit = CV.Bit(r2.Item("BigUnit"))
                    EqualPackSize_ = CV.Bit(r2.Item("EqualPackSize"))

                    ' Per-group counters. QtyCondition counts items with a positive amount, and
                    ' the Group_ totals sum those same items.
                    QtyCondition = 0
                    IsAccept = False
                    Group_BigQty = 0
                    Group_Qty = 0
                    Group_Amt = 0
                    '----------- Clear Data
                    Try
                        ' Drops the previous group's items. On a customer's first group the table
                        ' does not exist yet, and the empty Catch absorbs the error.
                        d2.Tables("PromGroupItem").Clear()
                    Catch ex As Exception
                    End Try
                    ' Each row carries one item's MinimumOrder together with this customer's
                    ' SumQty and SumAmount for group PromCode.
                    PromObj.Select_PromGroupItem_for_Accumulate(d2, CustNo, PromCode)
                    Dim r22 As Object
                    For Each r22 In d2.Tables("PromGroupItem").Rows
                        ItemCode = CV.String(r22.Item("ItemCode"))
                        MinimumItemQty = CV.Integer(r22.Item("MinimumOrder"))
                        QtyGroup = CV.Integer(r22.Item("SumQty"))
                        PromAmount_Condition = CV.Double(r22.Item("SumAmount"))
                        '------------------------------------------
                        If QtyGroup >= MinimumItemQty Then
                            ' An item that reaches its minimum but has SumAmount 0 keeps the group
                            ' acceptable, yet counts neither towards MinimumSKU nor towards the
                            ' totals.
                            IsAccept = True
                            If PromAmount_Condition > 0 Then
                                QtyCondition = QtyCondition + 1
                                If BigUnit = 1 Then
                                    ' Converts pieces to whole big units by integer division: 25
                                    ' pieces with a factor of 12 give 2 big units, and the
                                    ' remainder is dropped.
                                    BF = ProductObj.Get_BigUnitFactor(ItemCode)
                                    If BF > 0 Then
                                        BF_Qty = QtyGroup \ BF
                                    End If
                                    Group_BigQty = Group_BigQty + BF_Qty
                                End If
                                Group_Qty = Group_Qty + QtyGroup
                                Group_Amt = Group_Amt + PromAmount_Condition

                            End If
                        Else
                            ' A single item below its MinimumOrder rejects the whole group and
                            ' stops the scan, even if earlier items passed.
                            IsAccept = False
                            Exit For
                        End If
                        Application.DoEvents()
                    Next
                    '----------------------------------------- Check IsDisc
                    If IsAccept AndAlso QtyCondition >= MinimumPromQty Then
                        ' Example: MinimumSKU 3 and four items with positive amounts give
                        ' QtyCondition 4, so the group qualifies; a group with no item rows never
                        ' does. PromCode serves as the item key, so the whole group is priced as
                        ' one promotion item.
                        PromObj.Get_PromotionItem(PromItem, rPromHeader.PromType, rPromHeader.PromNo, PromCode)
                        If PromItem.IsRecord Then
                            If BigUnit = 1 Then
                                ' The step is looked up with big-unit totals when BigUnit is 1 and
                                ' with piece totals otherwise. The discount below uses the same
                                ' pair.
                                PromObj.Get_PromotionStep_BigUnit(PromStep, PromItem, Group_BigQty, Group_Amt)
                            Else
                                PromObj.Get_PromotionStep(PromStep, PromItem, Group_Qty, Group_Amt)
                            End If
                            If PromStep.IsRecord Then
                                If BigUnit = 1 Then
                                    PromDisc = Promotion_StepDiscount(PromObj, PromItem, Group_BigQty, Group_Amt)
                                    PromAmount = PromAmount + PromDisc.AllDisc
                                Else
                                    PromDisc = Promotion_StepDiscount(PromObj, PromItem, Group_Qty, Group_Amt)
                                    PromAmount = PromAmount + PromDisc.AllDisc
                                End If
                                Sum_Amount = Sum_Amount + Group_Amt
                                Dim r22_ As Object
                                ' Walks every item of the group, including those with zero amount,
                                ' to stamp the group discount onto that item's purchase row.
                                For Each r22_ In d2.Tables("PromGroupItem").Rows
                                    ItemCode = CV.String(r22_.Item("ItemCode"))
                                    PURCHASE_G = New Accumulate.PURCHASE
                                    EndDailyObj.Get_Purchase(PURCHASE_G, CustNo, rPromHeader.PromType, rPromHeader.PromNo, ItemCode)
                                    If PURCHASE_G.IsRecord Then
                                        ' LVL1 and LVL2 split the group discount onto this item.
                                        ' Breaking by amount (A), the item takes its share of the
                                        ' amount: AllDisc 100, Group_Amt 1000 and an item amount
                                        ' of 250 give LVL1 25. Breaking by quantity (Q), the baht
                                        ' part is shared per unit or per big unit, and DiscPerAmt
                                        ' is shared by amount.
                                        Select Case PromItem.BreakBy.ToUpper
                                            Case "Q"
                                                ' Get_UnitFactor receives the item and its quantity.
                                                ' The quantity is then divided by the factor with
                                                ' integer division to count big units.
                                                UnitFactor = ProductObj.Get_UnitFactor(PURCHASE_G.ItemCode, PURCHASE_G.Qty)
                                                If PromItem.DiscFor.ToUpper = "P" Then
                                                    LVL1 = PromDisc.DiscPerAmt / Group_Amt * PURCHASE_G.Amount
                                                    LVL2 = 0
                                                    If BigUnit = 1 Then
                                                        LVL1 = LVL1 + (PromDisc.DiscBaht / Group_BigQty) * (PURCHASE_G.Qty \ UnitFactor)
                                                        LVL2 = (PromDisc.DiscBaht / Group_BigQty) * (PURCHASE_G.Qty \ UnitFactor)
                                                    Else
                                                        LVL1 = LVL1 + (PromDisc.DiscBaht / Group_Qty) * PURCHASE_G.Qty
                                                        LVL2 = (PromDisc.DiscBaht / Group_Qty) * PURCHASE_G.Qty
                                                    End If
                                                Else
                                                    If BigUnit = 1 Then
                                                        LVL1 = (PromDisc.DiscBaht / Group_BigQty) * (PURCHASE_G.Qty \ UnitFactor)
                                                        LVL2 = LVL1
                                                    Else
                                                        LVL1 = (PromDisc.AllDisc / Group_Qty) * PURCHASE_G.Qty
                                                        LVL2 = (PromDisc.DiscBaht / Group_Qty) * PURCHASE_G.Qty
                                                    End If
                                                    LVL1 = LVL1 + PromDisc.DiscPerAmt / Group_Amt * PURCHASE_G.Amount
                                                End If
                                            Case "A"
                                                LVL1 = PromDisc.AllDisc / Group_Amt * PURCHASE_G.Amount
                                                LVL2 = PromDisc.DiscBaht / Group_Amt * PURCHASE_G.Amount
                                        End Select
                                    End If
                                    ' These group-level figures and the update run whether or not
                                    ' Get_Purchase found a row. Every item of the group receives
                                    ' the same ItemDisc and breakdown.
                                    PURCHASE_G.ItemDisc = PromDisc.AllDisc
                                    PURCHASE_G.DiscPerAmt = PromDisc.DiscPerAmt
                                    PURCHASE_G.DiscBaht = PromDisc.DiscBaht
                                    PURCHASE_G.DiscLevel1 = PromDisc.DiscLevel1
                                    PURCHASE_G.DiscLevel2 = PromDisc.DiscLevel2
                                    PURCHASE_G.DiscLevel3 = PromDisc.DiscLevel3
                                    PURCHASE_G.ItemPoint = 0
                                    Result = EndDailyObj.Update_Purchase_G(PURCHASE_G)
                                Next
                                '-------------------------End Update Detail-------------------------------------
                                If BigUnit = 1 Then
                                    ' Free goods are granted once per qualifying group, from the
                                    ' same totals that chose the step.
                                    Result = Promotion_StepFree(EndDailyObj, rPromHeader, PromItem, CustNo, Group_BigQty, Group_Amt)
                                Else
                                    Result = Promotion_StepFree(EndDailyObj, rPromHeader, PromItem, CustNo, Group_Qty, Group_Amt)
                                End If

                            End If

                        End If
                    End If
                    Application.DoEvents()
                Next
                ' One accumulated discount per customer, covering every qualifying group.
                ' Sum_Amount is the combined amount of those groups.
                If Not PromAmount <= 0 Then
                    ' A new record for each customer, so nothing carries over from the previous
                    ' customer before Get_AccumulateDiscount fills it.
                    Dim AccDiscount As New Accumulate.AccumulateDiscount
                    AccObj.Get_AccumulateDiscount(AccDiscount, rPromHeader.PromType, rPromHeader.PromNo, CustNo)
                    AccDiscount.TotalAmount = Sum_Amount
                    AccDiscount.DiscAmt = PromAmount
                    AccDiscount.BalanceDiscAmt = AccDiscount.DiscAmt - AccDiscount.UseDiscAmt
                    AccDiscount.Alway = rPromHeader.UseAlway
                    AccDiscount.StartDate = rPromHeader.UseStartDate
                    AccDiscount.EndDate = rPromHeader.UseEndDate
                    AccDiscount.BudgetCode = rPromHeader.Budget.BudgetCode
                    AccDiscount.AccountCode = rPromHeader.Budget.AccountCode
                    AccDiscount.SubAccountCode = rPromHeader.Budget.SubAccountCode
                    AccDiscount.CostCenterCode = rPromHeader.Budget.CostCenterCode
                    Result = AccObj.Save_AccumulateDiscount(AccDiscount)

                End If

            Next  '<- PromGroup
        Catch ex As Exception
            ' Shows the error and returns False. The caller's transaction is left for the caller
            ' to commit or roll back.
            Result = False
            MessageBox.Show(ex.Message, "PUG", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Turns a quantity and an amount into a PromotionDisc for one promotion item. A fixed baht
    ''' discount is built from the step rows. The step matching the full Qty and Amount then
    ''' supplies up to three cascading percentages, applied in an order that depends on DiscFor.
    ''' Breaking by anything other than Q or A gives no baht discount.
    ''' </summary>
    Friend Shared Function Promotion_StepDiscount(ByRef PromotionObj As Promotion, ByVal rPromItem As Promotion.PromotionItem, ByVal Qty As Integer, ByVal Amount As Double) As Promotion.PromotionDisc
        Dim DiscAmt As Double
        Dim LevelDisc1 As Double
        Dim LevelDisc2 As Double
        Dim LevelDisc3 As Double
        Dim d As New DataSet
        Dim BF As Double = 0
        Dim BreakQty As Integer = 0
        Dim BF_Amt As Double = 0
        Dim DiscBaht As Double = 0
        Dim i As Integer
        Dim PromStep As New Promotion.PromotionStep
        Dim PromDisc As New Promotion.PromotionDisc
        ' Quantity and amount still unpriced after earlier step rows, so each row prices only what
        ' the rows before it left over.
        Dim Second_Qty As Integer = Qty
        Dim Second_Amt As Double = Amount
        Try
            ' Step rows are consumed in the order returned here.
            PromotionObj.Select_PromotionStep(d, rPromItem, Qty, Amount)
            Dim r As DataRow
            For Each r In d.Tables("PromotionStep").Rows
                DiscBaht = CV.Double(r("DiscBaht"))
                Select Case rPromItem.BreakBy.ToUpper
                    Case "Q"
                        BreakQty = CV.Integer(r("BreakQty"))
                        BF = CV.Double(r("BreakUnitFactor"))
                        ' PerPC 1 prices every BreakUnitFactor units with the first step row and
                        ' ignores the rest. For example, 25 units, factor 12 and DiscBaht 5 give
                        ' (25 \ 12) * 5 = 10.
                        If rPromItem.PerPC = 1 Then
                            DiscAmt = (Qty \ BF) * DiscBaht
                            Exit For
                        Else
                            ' Greedy breaking. With Qty 25 and rows of BreakQty 10 at 50 baht then
                            ' 3 at 10 baht, the first row gives 2 * 50 and leaves 5. The second
                            ' gives 1 * 10 and leaves 2, so DiscAmt is 110.
                            If Second_Qty >= BreakQty Then
                                i = Second_Qty \ BreakQty
                                DiscAmt = DiscAmt + (i * DiscBaht)
                                Second_Qty = Second_Qty - (i * BreakQty)
                            End If
                        End If

                    Case "A"
                        BF_Amt = CV.Double(r("BreakAmt"))
                        ' Same greedy rule on amount. An amount of 2500 against BreakAmt 1000 at
                        ' 30 baht gives 2 * 30 = 60 and leaves 500 for later rows; \ rounds both
                        ' operands to whole numbers before dividing.
                        If Second_Amt >= BF_Amt Then
                            i = Second_Amt \ BF_Amt
                            DiscAmt = DiscAmt + (i * DiscBaht)
                            Second_Amt = Second_Amt - (i * BF_Amt)
                        End If

                    Case Else
                        ' Any other BreakBy keeps the baht discount at zero on every row.
                        DiscAmt = 0
                End Select

                Application.DoEvents()
            Next

            'Get Disc For
            PromotionObj.Get_PromotionStep(PromStep, rPromItem, Qty, Amount)
            ' The percentages come from the single step matching the full Qty and Amount. With
            ' DiscFor B they apply after the baht discount: Amount 1000, DiscAmt 100 and levels of
            ' 10 and 5 percent give 90, then 40.5, so AllDisc is 230.5.
            If PromStep.IsRecord Then
                Select Case rPromItem.DiscFor.ToUpper
                    Case "B"
                        DiscBaht = DiscAmt
                        LevelDisc1 = (Amount - DiscBaht) * PromStep.DiscPerLevel1 / 100
                        LevelDisc2 = (Amount - DiscBaht - LevelDisc1) * PromStep.DiscPerLevel2 / 100
                        LevelDisc3 = (Amount - DiscBaht - LevelDisc1 - LevelDisc2) * PromStep.DiscPerLevel3 / 100
                    ' With P the percentages apply to the gross amount first. The same figures
                    ' give 100, then 45, so AllDisc is 245.
                    Case "P"
                        LevelDisc1 = (Amount * PromStep.DiscPerLevel1 / 100)
                        LevelDisc2 = (Amount - LevelDisc1) * PromStep.DiscPerLevel2 / 100
                        LevelDisc3 = (Amount - LevelDisc1 - LevelDisc2) * PromStep.DiscPerLevel3 / 100
                        DiscBaht = DiscAmt
                End Select
            End If

            ' AllDisc is the baht part plus the percentage amounts, and DiscPerAmt is the
            ' percentage amounts alone; both are rounded to two places. DiscLevel1 to 3 keep the
            ' step percentages, not amounts.
            PromDisc.AllDisc = System.Math.Round(DiscBaht + LevelDisc1 + LevelDisc2 + LevelDisc3, 2)
            PromDisc.DiscBaht = DiscBaht
            PromDisc.DiscLevel1 = PromStep.DiscPerLevel1
            PromDisc.DiscLevel2 = PromStep.DiscPerLevel2
            PromDisc.DiscLevel3 = PromStep.DiscPerLevel3
            PromDisc.DiscPerAmt = System.Math.Round(LevelDisc1 + LevelDisc2 + LevelDisc3, 2)
            PromDisc.Point = PromStep.Point
        Catch ex As Exception
            ' On error the message is shown, and PromDisc is returned as filled so far.
            MessageBox.Show(ex.Message, "Promotion_StepDiscount")
        End Try
        Return PromDisc
    End Function

    ''' <summary>
    ''' Records the free goods one promotion item earns for a customer. Each step row, in returned
    ''' order, claims as many whole breaks as the remaining quantity or amount allows. Each of the
    ''' row's four free items is saved as an accumulated free item whose quantity is its per-break
    ''' quantity times that count. When the row's FreeGroup bit is 1, only the first item is used;
    ''' its code names a group, which goes to Promotion_StepFreeGroup. Returns the shared Result.
    ''' </summary>
    Friend Shared Function Promotion_StepFree(ByRef EndDailyObj As EndDaily, ByVal rPromHeader As Promotion.PromotionHeader, ByVal rPromItem As Promotion.PromotionItem, ByVal xCustNo As String, ByVal Qty As Integer, ByVal Amount As Double) As Boolean
        Dim d As New DataSet
        Dim BF_Amt As Double
        Dim BF As Integer
        Dim r As DataRow
        Dim i As Integer
        Dim FreeQty As Integer = 0
        Dim Free1 As New Promotion.FreeItem
        Dim Free2 As New Promotion.FreeItem
        Dim Free3 As New Promotion.FreeItem
        Dim Free4 As New Promotion.FreeItem
        Dim BreakFree As Int16 = 0

        Dim IsPromo As Boolean
        Dim IsGroupFree As Boolean
        Dim IsAccept As Boolean
        Dim Step_ As Integer
        Dim ACC_Free As New Accumulate.AccumulateFreeItem
        Dim AccObj As New Accumulate
        Dim PromObj As New Promotion

        Dim Second_Qty As Integer
        Dim Second_Amt As Double

        Try
            IsPromo = False
            IsGroupFree = False
            IsAccept = False

            Second_Qty = Qty
            Second_Amt = Amount

            ' Same step rows as Promotion_StepDiscount, so discount and free goods break the
            ' quantity in the same order.
            PromObj.Select_PromotionStep(d, rPromItem, Qty, Amount)


            For Each r In d.Tables("PromotionStep").Rows
                Step_ = CV.Integer(r("Step"))
                BF = CV.Integer(r("BreakQty"))
                BF_Amt = CV.Double(r("BreakAmt"))
                BreakFree = CV.Bit(r("FreeGroup"))
                ' Up to four free items per step. An empty item code means that slot is unused.
                With Free1
                    .ItemCode = CV.String(r("FreeItemCode1"))
                    .Qty = CV.Integer(r("FreeQty1"))
                    .UnitCode = CV.String(r("FreeUnitCode1"))
                    .UnitFactor = CV.Double(r("FreeUnitFactor1"))
                    .GLAccount = CV.String(r("GLAccount1"))
                End With
                With Free2
                    .ItemCode = CV.String(r("FreeItemCode2"))
                    .Qty = CV.Integer(r("FreeQty2"))
                    .UnitCode = CV.String(r("FreeUnitCode2"))
                    .UnitFactor = CV.Double(r("FreeUnitFactor2"))
                    .GLAccount = CV.String(r("GLAccount2"))
                End With
                With Free3
                    .ItemCode = CV.String(r("FreeItemCode3"))
                    .Qty = CV.Integer(r("FreeQty3"))
                    .UnitCode = CV.String(r("FreeUnitCode3"))
                    .UnitFactor = CV.Double(r("FreeUnitFactor3"))
                    .GLAccount = CV.String(r("GLAccount3"))
                End With
                With Free4
                    .ItemCode = CV.String(r("FreeItemCode4"))
                    .Qty = CV.Integer(r("FreeQty4"))
                    .UnitCode = CV.String(r("FreeUnitCode4"))
                    .UnitFactor = CV.Double(r("FreeUnitFactor4"))
                    .GLAccount = CV.String(r("GLAccount4"))
                End With

                ' Greedy breaking. Qty 25 with rows of BreakQty 10 then 3 gives i = 2 on the first
                ' row, leaving 5, and i = 1 on the second, leaving 2. IsPromo records whether this
                ' row earned anything, and i is only read when it is True.
                Select Case rPromItem.BreakBy.ToUpper
                    Case "Q"
                        If Second_Qty >= BF Then
                            i = Second_Qty \ BF
                            Second_Qty = Second_Qty - (i * BF)
                            IsPromo = True
                        Else
                            IsPromo = False
                        End If
                    Case "A"
                        If Second_Amt >= BF_Amt Then
                            i = Second_Amt \ BF_Amt
                            Second_Amt = Second_Amt - (i * BF_Amt)
                            IsPromo = True
                        Else
                            IsPromo = False
                        End If

                End Select

                '-----------------------------------------------------Free 1

                IsGroupFree = False
                ' IsAccept is only ever False in this method, so the Free 2 to Free 4 guards below
                ' always let those slots run.
                IsAccept = False
                ' Group free goods. The first slot's item code names a group, and that slot's
                ' quantity times i goes to Promotion_StepFreeGroup; slots 2 to 4 are skipped on
                ' this path.
                If BreakFree = 1 Then
                    If Not Free1.ItemCode = "" Then
                        If IsPromo Then
                            FreeQty = Free1.Qty * i
                            Promotion_StepFreeGroup(AccObj, rPromHeader, rPromItem, xCustNo, Free1.ItemCode, FreeQty, Free1.UnitCode, Free1.UnitFactor, Free1.GLAccount)

                        End If
                    End If
                Else
                    If Not Free1.ItemCode = "" Then
                        If IsPromo Then
                            FreeQty = Free1.Qty * i
                            ' A zero quantity saves nothing, for example a slot whose FreeQty1 is
                            ' 0.
                            If FreeQty > 0 Then

                                ' Reads the customer's existing record first so that UseQty
                                ' survives. Free1.Qty 2 and i 3 give Qty 6, and with 2 already
                                ' used BalanceQty becomes 4.
                                AccObj.Get_AccumulateFreeItem(ACC_Free, rPromItem.PromType, rPromItem.PromNo, xCustNo, Free1.ItemCode)
                                With ACC_Free
                                    .PromType = rPromItem.PromType
                                    .PromNo = rPromItem.PromNo
                                    .CustNo = xCustNo
                                    .ItemCode = Free1.ItemCode
                                    .Qty = FreeQty
                                    .BalanceQty = .Qty - .UseQty
                                    .GLAccount = Free1.GLAccount
                                    .Alway = rPromHeader.UseAlway
                                    .StartDate = rPromHeader.UseStartDate
                                    .EndDate = rPromHeader.UseEndDate
                                    .BudgetCode = rPromHeader.Budget.BudgetCode
                                    .AccountCode = rPromHeader.Budget.AccountCode
                                    .SubAccountCode = rPromHeader.Budget.SubAccountCode
                                    .CostCenterCode = rPromHeader.Budget.CostCenterCode
                                    Result = AccObj.Save_AccumulateFreeItem(ACC_Free)
                                End With

                            End If
                        End If
                    End If

                    '-----------------------------------------------------Free 2 
                    If Not IsAccept Then
                        If Not Free2.ItemCode = "" Then
                            If IsPromo Then
                                FreeQty = Free2.Qty * i
                                If FreeQty > 0 Then

                                    '---------------------------------
                                    AccObj.Get_AccumulateFreeItem(ACC_Free, rPromItem.PromType, rPromItem.PromNo, xCustNo, Free2.ItemCode)
                                    With ACC_Free
                                        ' Slots 2 to 4 clear IsRecord before saving. Slot 1 keeps
                                        ' the value that Get_AccumulateFreeItem set.
                                        .IsRecord = False
                                        .CustNo = xCustNo
                                        .PromType = rPromItem.PromType
                                        .PromNo = rPromItem.PromNo
                                        .ItemCode = Free2.ItemCode
                                        .Qty = FreeQty
                                        .BalanceQty = .Qty - .UseQty
                                        .GLAccount = Free2.GLAccount
                                        .Alway = rPromHeader.UseAlway
                                        .StartDate = rPromHeader.UseStartDate
                                        .EndDate = rPromHeader.UseEndDate
                                        .BudgetCode = rPromHeader.Budget.BudgetCode
                                        .AccountCode = rPromHeader.Budget.AccountCode
                                        .SubAccountCode = rPromHeader.Budget.SubAccountCode
                                        .CostCenterCode = rPromHeader.Budget.CostCenterCode
                                        Result = AccObj.Save_AccumulateFreeItem(ACC_Free)
                                    End With

                                End If
                            End If
                        End If
                    End If

                    '-----------------------------------------------------Free 3
                    If Not IsAccept Then
                        If Not Free3.ItemCode = "" Then
                            If IsPromo Then
                                FreeQty = Free3.Qty * i
                                If FreeQty > 0 Then
                                    '-------------------------------------
                                    AccObj.Get_AccumulateFreeItem(ACC_Free, rPromItem.PromType, rPromItem.PromNo, xCustNo, Free3.ItemCode)
                                    With ACC_Free
                                        .IsRecord = False
                                        .CustNo = xCustNo
                                        .PromType = rPromItem.PromType
                                        .PromNo = rPromItem.PromNo
                                        .ItemCode = Free3.ItemCode
                                        .Qty = FreeQty
                                        .BalanceQty = .Qty - .UseQty
                                        .GLAccount = Free3.GLAccount
                                        .Alway = rPromHeader.UseAlway
                                        .StartDate = rPromHeader.UseStartDate
                                        .EndDate = rPromHeader.UseEndDate
                                        .BudgetCode = rPromHeader.Budget.BudgetCode
                                        .AccountCode = rPromHeader.Budget.AccountCode
                                        .SubAccountCode = rPromHeader.Budget.SubAccountCode
                                        .CostCenterCode = rPromHeader.Budget.CostCenterCode
                                        Result = AccObj.Save_AccumulateFreeItem(ACC_Free)
                                    End With

                                End If
                            End If
                        End If
                    End If

                    '-----------------------------------------------------Free 4
                    If Not IsAccept Then
                        If Not Free4.ItemCode = "" Then
                            If IsPromo Then
                                FreeQty = Free4.Qty * i
                                If FreeQty > 0 Then
                                    AccObj.Get_AccumulateFreeItem(ACC_Free, rPromItem.PromType, rPromItem.PromNo, xCustNo, Free4.ItemCode)
                                    With ACC_Free
                                        .IsRecord = False
                                        .CustNo = xCustNo
                                        .PromType = rPromItem.PromType
                                        .PromNo = rPromItem.PromNo
                                        .ItemCode = Free4.ItemCode
                                        .Qty = FreeQty
                                        .BalanceQty = .Qty - .UseQty
                                        .GLAccount = Free4.GLAccount
                                        .Alway = rPromHeader.UseAlway
                                        .StartDate = rPromHeader.UseStartDate
                                        .EndDate = rPromHeader.UseEndDate
                                        .BudgetCode = rPromHeader.Budget.BudgetCode
                                        .AccountCode = rPromHeader.Budget.AccountCode
                                        .SubAccountCode = rPromHeader.Budget.SubAccountCode
                                        .CostCenterCode = rPromHeader.Budget.CostCenterCode
                                        Result = AccObj.Save_AccumulateFreeItem(ACC_Free)
                                    End With

                                End If
                            End If
                        End If
                    End If

                End If
                Application.DoEvents()
            Next
        Catch ex As Exception
            ' Shows the error and returns False. Saves made before the error are not undone here.
            Result = False
            MessageBox.Show(ex.Message, "Promotion_StepFree")
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Grants a group's free quantity to the first item that Select_PromotionGroupItem returns for
    ''' xGroupCode. That item's accumulated free record is read, set to xFreeQty with BalanceQty =
    ''' Qty - UseQty, and saved, and the loop ends. A quantity of 0 or less, or a group without
    ''' items, saves nothing. Returns True whenever no exception occurs, whatever
    ''' Save_AccumulateFreeItem reported, and False after one.
    ''' </summary>
    Private Shared Function Promotion_StepFreeGroup(ByRef AccumulateObj As Accumulate, ByVal rPromHeader As Promotion.PromotionHeader, ByVal rPromItem As Promotion.PromotionItem, ByVal xCustNo As String, ByVal xGroupCode As String, ByVal xFreeQty As Integer, ByVal xFreeUnitCode As String, ByVal xFreeUnitFactor As Single, ByVal xFreeGLAccount As String) As Boolean
        Dim Result As Boolean = False
        Dim ds As New DataSet
        Dim ItemCode As String = ""
        Dim seqno As Integer = 0
        Dim PrevItemCode As String = ""
        Dim i As Integer = 0
        Dim ACC_Free As New Accumulate.AccumulateFreeItem
        Dim PromObj As New Promotion
        Try
            PromObj.Select_PromotionGroupItem(ds, xGroupCode)
            Dim r As DataRow
            For Each r In ds.Tables("PromGroupItem").Rows
                ItemCode = CV.String(r.Item("ItemCode"))
                If xFreeQty <= 0 Then
                    Exit For
                End If
                '----------------------------------
                AccumulateObj.Get_AccumulateFreeItem(ACC_Free, rPromItem.PromType, rPromItem.PromNo, xCustNo, ItemCode)
                With ACC_Free
                    .IsRecord = False
                    .CustNo = xCustNo
                    .PromType = rPromItem.PromType
                    .PromNo = rPromItem.PromNo
                    .ItemCode = ItemCode
                    .Qty = xFreeQty
                    .BalanceQty = .Qty - .UseQty
                    .GLAccount = xFreeGLAccount
                    .Alway = rPromHeader.UseAlway
                    .StartDate = rPromHeader.UseStartDate
                    .EndDate = rPromHeader.UseEndDate
                    .BudgetCode = rPromHeader.Budget.BudgetCode
                    .AccountCode = rPromHeader.Budget.AccountCode
                    .SubAccountCode = rPromHeader.Budget.SubAccountCode
                    .CostCenterCode = rPromHeader.Budget.CostCenterCode
                    Result = AccumulateObj.Save_AccumulateFreeItem(ACC_Free)
                End With
                ' Only one item per group ever receives the free goods.
                Exit For
            Next
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Promotion_StepFreeGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result
    End Function
    ''' <summary>
    ''' Breaks the quantity or amount over the step rows the same way Promotion_StepDiscount does,
    ''' adding the row's Point per break into DiscAmt. The value returned is Point, which holds the
    ''' Point column of the last row read, or 0 after an exception.
    ''' </summary>
    Private Shared Function Promotion_StepPoint(ByRef PromotionObj As Promotion, ByVal rPromItem As Promotion.PromotionItem, ByVal Qty As Integer, ByVal Amount As Double) As Single
        Dim DiscAmt As Integer
        Dim Point As Integer
        Dim BF As Single
        Dim BreakQty As Integer
        Dim BF_Amt As Double
        Dim i As Integer
        Dim Second_Qty As Integer = Qty
        Dim Second_Amt As Double = Amount
        Try
            Dim ds As New DataSet
            PromotionObj.Select_PromotionStep(ds, rPromItem, Qty, Amount)
            Dim R As DataRow
            For Each r In ds.Tables("PromotionStep").Rows
                ' Point is an Integer, so the Double from the row is rounded on assignment.
                Point = CV.Double(r("Point"))
                Select Case rPromItem.BreakBy.ToUpper
                    Case "Q"
                        BreakQty = CV.Integer(r("BreakQty"))
                        BF = CV.Double(r("BreakUnitFactor"))
                        If rPromItem.PerPC = 1 Then
                            DiscAmt = (Qty \ BF) * Point
                            Exit For
                        Else
                            If Second_Qty >= BreakQty Then
                                i = Second_Qty \ BreakQty
                                DiscAmt = DiscAmt + (i * Point)
                                Second_Qty = Second_Qty - (i * BreakQty)
                            End If
                        End If

                    Case "A"
                        BF_Amt = CV.Double(r("BreakAmt"))
                        If Second_Amt >= BF_Amt Then
                            i = Second_Amt \ BF_Amt
                            DiscAmt = DiscAmt + (i * Point)
                            Second_Amt = Second_Amt - (i * BF_Amt)
                        End If
                    Case Else
                        DiscAmt = 0
                End Select
                Application.DoEvents()
            Next
        Catch ex As Exception
            Point = 0
            MessageBox.Show(ex.Message, "Promotion_StepPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Point
    End Function

    ''' <summary>
    ''' Reads Seq, ItemCode, OrderQty, UnitCode, Amount and VatStatus from each OrderDetail row of
    ''' its local DataSet. It sets the shared Result to True, or on an exception shows the message
    ''' and sets it to False, and returns AmtIPoint.
    ''' </summary>
    Friend Shared Function Point_Promotion_Item(ByRef EndDailyObj As EndDaily, ByVal xCustNo As String) As Double

        Dim ds As New DataSet
        Dim AmtIQty As Integer
        Dim AmtIPoint As Double
        Dim AmtIAmount As Double
        Dim AmtIItemCode As String
        Dim AmtIUnitCode As String
        Dim Vat As String
        Dim r As DataRow
        Dim seq As Int16
        Try
            For Each r In ds.Tables("OrderDetail").Rows
                seq = CV.Integer(r("Seq"))
                AmtIItemCode = CV.String(r("ItemCode"))
                AmtIQty = CV.Integer(r("OrderQty"))
                AmtIUnitCode = CV.String(r("UnitCode"))
                AmtIAmount = CV.Double(r("Amount"))
                Vat = CV.String(r("VatStatus"))
                Application.DoEvents()
            Next
            Result = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Discount_PromotionItem")
            Result = False
        End Try
        Return AmtIPoint
    End Function

End Class
