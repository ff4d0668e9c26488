''' <summary>
''' Works out combo-set promotions for one sales document. It rebuilds temp tables from the
''' document's detail lines, uses up ordered quantities one round at a time, and records the
''' completed sets as baht discounts or as free-goods lines. Promotion_ComboSet drives the run: it
''' clears earlier CBS results, builds Temp_ComboSet_List and then Temp_ComboSet, and sends each
''' header row down a multi-group or a single-group path. Each path fills Temp_SuperSKU, counts
''' whole sets, calls Promotion_ComboSet_Discount or Promotion_ComboSet_Free, then
''' OrderDetail_Stamp_Use_ComboSet. The Shared field result is rewritten by almost every database
''' call. Errors go to a message box rather than being raised.
''' </summary>
Public Class ComboSetLogic
    ''' <summary>
    ''' Shared by every method here, so a method's Boolean return is whatever the last write left.
    ''' For example, Promotion_ComboSet_Free returns the value Promotion_ComboSet_FreeGroup or the
    ''' last Add_Detail stored. A list builder with no rows to save returns the value left by an
    ''' earlier call.
    ''' </summary>
    Private Shared result As Boolean = False
    ''' <summary>
    ''' Discount is never set to anything but 0.0 here, so the Double returned is 0.0 on every path.
    ''' The real output is the rows written through ComboSetObj and the free lines added through
    ''' InvoiceObj. Header rows are handled one by one, and each path has its own Try, so an error
    ''' in one set shows a message and the loop goes on to the next header row.
    ''' </summary>
    Friend Shared Function Promotion_ComboSet(ByRef InvoiceObj As Invoice, ByRef ComboSetObj As ComboSet) As Double
        Dim Discount As Double = 0.0
        Dim GroupCode As String
        Dim MinimumSKU As Integer
        Dim CountSKU As Integer = 0
        Dim StatusSKU As Boolean = False
        Dim dt As DataSet
        Dim CSetNo As String
        Dim MultiGroup As Int16
        Dim MaximumSet As Integer
        Dim dtGroup As DataSet
        Dim dtTempSuperSKU As DataSet
        Dim BigUnit As Int16
        Dim CountSKUMulti As Integer = 0
        Dim MinimumSKUMulti As Integer
        Dim ResultMulti As Boolean = True
        Try
            ' Both temp tables are emptied with no document filter before they are rebuilt. Only
            ' this document's rows are present when the Select calls below read them.
            ComboSetObj.Delete_Temp_ComboSet_List()
            ComboSetObj.Delete_Temp_ComboSet()

            ' Earlier CBS rows with DocType "3" for this document are removed before anything is
            ' recalculated. Promotion_ComboSet_Discount later writes rows with these same
            ' DiscountType and DocType values, so a rerun starts again from nothing rather than
            ' adding to the old shares.
            ComboSetObj.Delete_Transac_Detail_Discount("CBS", InvoiceObj.DocNo, "3")
            ComboSetObj.Update_Transac_Detail_ComboSet_Discount(InvoiceObj.DocNo)
            ComboSetObj.Update_Transac_Header_ComboSet_Discount(InvoiceObj.DocNo)
            ' Order matters: Create_Temp_ComboSet totals each super SKU through
            ' Get_Qty_Temp_ComboSet_List and Get_QtyCS_Temp_ComboSet_List, so the list table must
            ' be filled first.
            Create_Temp_ComboSet_List(ComboSetObj, InvoiceObj.DocNo)
            Create_Temp_ComboSet(ComboSetObj, InvoiceObj.DocNo)

            ' Temp_SuperSKU is cleared again for each set or group below. Temp_SuperSKU_Group is
            ' cleared only here, so OrderDetail_Stamp_Use_ComboSet reads it without a reset
            ' between header rows.
            ComboSetObj.Delete_Temp_SuperSKU()
            ComboSetObj.Delete_Temp_SuperSKU_Group()

            dt = New DataSet
            ' Only the set number stored on the invoice (Use_ComboSet_No) is loaded. The loop
            ' still handles every header row the select returns.
            ComboSetObj.Select_Header_by_CSetNo(dt, InvoiceObj.Use_ComboSet_No)

            For Each dr As DataRow In dt.Tables("ComboSetHeader").Rows

                CSetNo = CV.String(dr.Item("CSetNo"))
                MultiGroup = CV.Short(dr.Item("MultiGroup"))
                ' A MaximumSet of 0 is replaced further down by the largest order quantity in
                ' Temp_SuperSKU. That value then bounds the number of rounds, since each round
                ' forms at most one set.
                MaximumSet = CV.Integer(dr.Item("MaximumSet"))
                ' With MultiGroup = 1, every group must qualify before any set is counted, and the
                ' reward covers the whole set. Any other value takes the single-group path, where
                ' each group is checked and rewarded on its own.
                If MultiGroup = 1 Then
                    Try
                        dtGroup = New DataSet
                        ComboSetObj.Select_ComboSetGroup(dtGroup, CSetNo)

                        ' Qualification pass only: nothing is deducted here. Each group's detail
                        ' rows must all reach their MinimumOrder, and enough of them must do so to
                        ' meet the group's MinimumSKU.
                        For Each drGroup As DataRow In dtGroup.Tables("ComboSetGroup").Rows
                            GroupCode = CV.String(drGroup.Item("GroupCode"))
                            BigUnit = CV.Short(drGroup.Item("BigUnit"))
                            MinimumSKU = CV.Integer(drGroup.Item("MinimumSKU"))
                            ' StatusSKU and CountSKU are reset for each group so one group's
                            ' result cannot carry into the next.
                            StatusSKU = False
                            CountSKU = 0


                            dtTempSuperSKU = New DataSet
                            ComboSetObj.Select_Detail_Temp_ComboSet_Group(dtTempSuperSKU, CSetNo, InvoiceObj.DocNo, GroupCode)

                            For Each drSuperSKU As DataRow In dtTempSuperSKU.Tables("ComboSetDetail").Rows
                                ' GroupCode and BigUnit are overwritten from each detail row, so
                                ' the unit test below uses the row's BigUnit, not the group's
                                ' value read above.
                                GroupCode = CV.String(drSuperSKU.Item("GroupCode"))
                                BigUnit = CV.Short(drSuperSKU.Item("BigUnit"))
                                MinimumSKUMulti = CV.Integer(drSuperSKU.Item("MinimumOrder"))
                                Dim QtyPerSet As Integer = CV.Integer(drSuperSKU.Item("QtyPerSet"))
                                Dim OrderQty As Integer = CV.Integer(drSuperSKU.Item("Qty"))
                                Dim OrderQtyCS As Integer = CV.Integer(drSuperSKU.Item("QtyCS"))


                                ' BigUnit = 1 compares the case quantity QtyCS; otherwise it
                                ' compares the piece quantity Qty. For example, with MinimumOrder
                                ' 2, QtyCS 3 and Qty 36, the row counts in either mode, but with
                                ' QtyCS 1 it fails in case mode.
                                If BigUnit = 1 Then
                                    If OrderQtyCS >= MinimumSKUMulti Then
                                        StatusSKU = True
                                        CountSKU += 1
                                    Else
                                        StatusSKU = False
                                        ' One row below its minimum stops the scan with StatusSKU
                                        ' False, so the group fails even if other rows would have
                                        ' counted.
                                        Exit For
                                    End If
                                Else
                                    If OrderQty >= MinimumSKUMulti Then
                                        StatusSKU = True
                                        CountSKU += 1
                                    Else
                                        StatusSKU = False
                                        Exit For
                                    End If
                                End If
                                Application.DoEvents()
                            Next

                            ' The group passes only if the scan finished with StatusSKU True and
                            ' at least MinimumSKU rows counted. For example, MinimumSKU 2 with
                            ' three qualifying rows gives CountSKU 3, which passes. A group with
                            ' no detail rows leaves StatusSKU False and fails.
                            If StatusSKU = True AndAlso CountSKU >= MinimumSKU Then
                                ResultMulti = True
                            Else
                                ResultMulti = False
                                ' The first failing group ends the check and no set is counted.
                                ' ResultMulti is declared outside the header loop, so a header
                                ' with no group rows keeps the value the previous header left.
                                Exit For
                            End If
                            Application.DoEvents()
                        Next

                        If ResultMulti = True Then
                            ComboSetObj.Delete_Temp_SuperSKU()
                            ' Temp_SuperSKU is rebuilt for this set with one row per group.
                            ' Create_Temp_SuperSKU_Mutiple stores QtyPerSet in the Rounds
                            ' argument.
                            Create_Temp_SuperSKU_Mutiple(ComboSetObj, InvoiceObj.DocNo, CSetNo)

                            Dim CSDetailObj As ComboSet.Detail = New ComboSet.Detail
                            ComboSetObj.Get_ComboSetDetail(CSDetailObj, CSetNo)
                            Dim CountRoundQty As Integer = 0
                            Dim CountStatusBreakQty As Boolean = True
                            If MaximumSet = 0 Then
                                ' The bound is read after the temp table is rebuilt, so it
                                ' reflects this document's quantities for this set.
                                MaximumSet = ComboSetObj.get_MAX_OrderQty_Temp_SuperSKU()
                            End If
                            ' Each round tries to take one full set by deducting every group's
                            ' QtyPerSet. CountRoundQty counts only the rounds that reach the end
                            ' without a break.
                            For iRound As Integer = 1 To MaximumSet
                                Dim SUM_Orderty As Integer = ComboSetObj.get_SUM_OrderQty_Temp_SuperSKU()
                                ' The loop stops when total remaining stock falls below
                                ' BreakByQty. For example, with BreakByQty 6 and 5 units left
                                ' across all groups, no further round is tried.
                                If SUM_Orderty < CSDetailObj.BreakByQty Then
                                    Exit For
                                End If

                                Dim dtTempSuperSKUMulti As DataSet = New DataSet
                                ' Balances are re-read each round because Update_Temp_SuperSKU
                                ' below has lowered them.
                                ComboSetObj.Select_Temp_SuperSKU(dtTempSuperSKUMulti)

                                For Each dr2 As DataRow In dtTempSuperSKUMulti.Tables("GroupDetailSuperSKU").Rows
                                    Dim DefaultUnit As Short = 0
                                    Dim OrderQty As Integer = 0
                                    Dim OrderQtyCS As Integer = 0
                                    Dim QtyPerSet As Integer = 0
                                    Dim MinSKU As Integer = 0
                                    GroupCode = CV.String(dr2.Item("GroupCode"))
                                    MinSKU = CV.Integer(dr2.Item("MinimumOrder"))
                                    OrderQty = CV.Integer(dr2.Item("OrderQty"))
                                    OrderQtyCS = CV.Integer(dr2.Item("OrderQtyCS"))
                                    DefaultUnit = CV.Short(dr2.Item("BigUnit"))
                                    QtyPerSet = CV.Integer(dr2.Item("QtyPerSet"))

                                    If DefaultUnit = 1 Then
                                        If OrderQtyCS >= QtyPerSet Then
                                            ' QtyPerSet becomes 1 only after the >= test. A row
                                            ' with QtyPerSet 0 therefore passes with any stock and
                                            ' still has 1 deducted.
                                            If QtyPerSet = 0 Then
                                                QtyPerSet = 1
                                            End If
                                            ' In this case branch the minimum is compared with
                                            ' OrderQty, while the deduction below is made on
                                            ' OrderQtyCS.
                                            If OrderQty >= MinSKU Then
                                                ' True when any row of this group in Temp_ComboSet
                                                ' reaches its MinimumOrder in the given unit.
                                                ' Without that, the group's balance is left as it is
                                                ' for this round.
                                                result = Verify_Minimum_Quantity_Group(ComboSetObj, CSetNo, GroupCode, DefaultUnit)
                                                If result = True Then
                                                    ' The new case balance goes to Temp_SuperSKU, and
                                                    ' then Update_Temp_ComboSet_Multi_Group spreads the
                                                    ' same QtyPerSet over the group's super SKU rows in
                                                    ' Temp_ComboSet. Both are needed: the first drives
                                                    ' the next round's check, the second drives the
                                                    ' discount shares.
                                                    OrderQtyCS -= QtyPerSet
                                                    result = ComboSetObj.Update_Temp_SuperSKU(GroupCode, OrderQty, OrderQtyCS)
                                                    result = Update_Temp_ComboSet_Multi_Group(ComboSetObj, InvoiceObj.DocNo, GroupCode, QtyPerSet, DefaultUnit)
                                                End If
                                            End If
                                        Else
                                            ' A group short of its per-set quantity ends this
                                            ' round and all later rounds, and the round is not
                                            ' counted. Deductions already made for earlier groups
                                            ' in this partial round stay in the temp tables.
                                            CountStatusBreakQty = False
                                            Exit For
                                        End If
                                    Else
                                        If OrderQty >= QtyPerSet Then
                                            If QtyPerSet = 0 Then
                                                QtyPerSet = 1
                                            End If
                                            If OrderQty >= MinSKU Then
                                                result = Verify_Minimum_Quantity_Group(ComboSetObj, CSetNo, GroupCode, DefaultUnit)
                                                If result = True Then
                                                    OrderQty -= QtyPerSet
                                                    result = ComboSetObj.Update_Temp_SuperSKU(GroupCode, OrderQty, OrderQtyCS)
                                                    result = Update_Temp_ComboSet_Multi_Group(ComboSetObj, InvoiceObj.DocNo, GroupCode, QtyPerSet, DefaultUnit)
                                                End If
                                            End If
                                        Else
                                            CountStatusBreakQty = False
                                            Exit For
                                        End If
                                    End If
                                    Application.DoEvents()
                                Next
                                If CountStatusBreakQty = False Then
                                    Exit For
                                End If
                                ' Reached only when every group row in this round was processed
                                ' without a break.
                                CountRoundQty += 1
                            Next iRound

                            ' CountRoundQty is the number of sets. For example, 3 rounds with
                            ' DiscBaht 20 send 60 baht to Promotion_ComboSet_Discount. With
                            ' DiscBaht 0 or less, free goods are given instead.
                            If CountRoundQty > 0 Then
                                ' Passed as the default-unit argument with value 0, so the
                                ' multi-group path never takes the default-unit branch of
                                ' Promotion_ComboSet_FreeGroup.
                                Dim Rounds_ComboSet2 As Short = 0
                                If CSDetailObj.DiscBaht > 0 Then
                                    ' The set number is passed as both the set and the group code,
                                    ' so the multi-group discount rows carry CSetNo in
                                    ' DiscountCode.
                                    result = Promotion_ComboSet_Discount(ComboSetObj, CountRoundQty, CSDetailObj.DiscBaht, InvoiceObj.DocNo, CSetNo, CSetNo, CSDetailObj.StepNo)
                                Else
                                    result = Promotion_ComboSet_Free(InvoiceObj, ComboSetObj, CSDetailObj, CountRoundQty, Rounds_ComboSet2)
                                End If

                                ' Usage is stamped on the order detail only when at least one set
                                ' was counted.
                                result = OrderDetail_Stamp_Use_ComboSet(ComboSetObj, CSetNo, InvoiceObj.DocNo)
                            End If
                        End If
                    Catch ex As Exception
                        MessageBox.Show("ERROR : " & ex.Message, "Multi Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    ' Single-group path: each group gets its own rounds, its own CountRoundQty and
                    ' its own reward call.
                    Try
                        dtGroup = New DataSet
                        ComboSetObj.Select_ComboSetGroup(dtGroup, CSetNo)
                        For Each drGroup As DataRow In dtGroup.Tables("ComboSetGroup").Rows
                            GroupCode = CV.String(drGroup.Item("GroupCode"))
                            MinimumSKU = CV.Integer(drGroup.Item("MinimumSKU"))
                            BigUnit = CV.Short(drGroup.Item("BigUnit"))
                            Dim QtyPerSet As Integer = CV.Integer(drGroup.Item("QtyPerSet"))

                            ' Temp_SuperSKU is rebuilt from the order at the start of every group,
                            ' so deductions made for an earlier group do not carry into this one.
                            ' Temp_ComboSet usage written by Update_Temp_ComboSet is not rebuilt
                            ' here.
                            ComboSetObj.Delete_Temp_SuperSKU()
                            Create_Temp_SuperSKU(ComboSetObj, InvoiceObj.DocNo, CSetNo)
                            Dim CSDetailObj As ComboSet.Detail = New ComboSet.Detail
                            ComboSetObj.Get_ComboSetDetail(CSDetailObj, CSetNo)
                            Dim CountRoundQty As Integer = 0
                            If BigUnit = 1 Then
                                ' MaximumSet is only read from the header at the top of the header
                                ' loop. Once this group replaces a 0 with its largest quantity,
                                ' later groups of the same header reuse that number.
                                If MaximumSet = 0 Then
                                    MaximumSet = ComboSetObj.get_MAX_OrderQtyCS_Temp_SuperSKU(GroupCode)
                                End If
                                ' Each round checks the group's total remaining cases against
                                ' BreakByQty, then the set-wide SKU and quantity minimums.
                                ' Loop_ComboSet then forms a set and returns 1 or 0.
                                For iRound As Integer = 1 To MaximumSet
                                    Dim SUM_OrderQtyCS As Integer = ComboSetObj.get_SUM_OrderQtyCS_Temp_SuperSKU(GroupCode)
                                    If SUM_OrderQtyCS < CSDetailObj.BreakByQty Then
                                        Exit For
                                    End If
                                    ' Verify_Minimum_SKU and Verify_Minimum_Quantity select
                                    ' Temp_ComboSet rows by set, not by group, so their checks
                                    ' cover every group of the set.
                                    result = Verify_Minimum_SKU(ComboSetObj, CSetNo, BigUnit, MinimumSKU)
                                    If result = False Then
                                        Exit For
                                    End If
                                    result = Verify_Minimum_Quantity(ComboSetObj, CSetNo, BigUnit)
                                    If result = False Then
                                        Exit For
                                    End If
                                    ' A round where Loop_ComboSet returns 0 does not end the loop.
                                    ' Its deductions stay, and the next round runs the checks
                                    ' again on the lower balances. For example, MaximumSet 4 with
                                    ' stock for two sets adds 1, 1, then stops once the sum falls
                                    ' below BreakByQty.
                                    CountRoundQty += Loop_ComboSet(ComboSetObj, CSDetailObj, GroupCode, MinimumSKU, BigUnit)
                                Next iRound
                            Else
                                If MaximumSet = 0 Then
                                    MaximumSet = ComboSetObj.get_MAX_OrderQty_Temp_SuperSKU(GroupCode)
                                End If
                                For iRound As Integer = 1 To MaximumSet
                                    ' Piece-unit mirror of the rounds above. It reads OrderQty
                                    ' totals and bounds instead of OrderQtyCS.
                                    Dim SUM_OrderQty As Integer = ComboSetObj.get_SUM_OrderQty_Temp_SuperSKU(GroupCode)
                                    If SUM_OrderQty < CSDetailObj.BreakByQty Then
                                        Exit For
                                    End If

                                    result = Verify_Minimum_SKU(ComboSetObj, CSetNo, BigUnit, MinimumSKU)
                                    If result = False Then
                                        Exit For
                                    End If
                                    result = Verify_Minimum_Quantity(ComboSetObj, CSetNo, BigUnit)
                                    If result = False Then
                                        Exit For
                                    End If
                                    CountRoundQty += Loop_ComboSet(ComboSetObj, CSDetailObj, GroupCode, MinimumSKU, BigUnit)
                                Next iRound
                            End If

                            ' GroupCode goes in as the discount code here, and BigUnit picks the
                            ' free-goods unit mode.
                            If CountRoundQty > 0 Then
                                If CSDetailObj.DiscBaht > 0 Then
                                    result = Promotion_ComboSet_Discount(ComboSetObj, CountRoundQty, CSDetailObj.DiscBaht, InvoiceObj.DocNo, CSetNo, GroupCode, CSDetailObj.StepNo)
                                Else
                                    result = Promotion_ComboSet_Free(InvoiceObj, ComboSetObj, CSDetailObj, CountRoundQty, BigUnit)
                                End If

                                result = OrderDetail_Stamp_Use_ComboSet(ComboSetObj, CSetNo, InvoiceObj.DocNo)

                            End If
                            Application.DoEvents()
                        Next
                    Catch ex As Exception
                        ' An error is shown with the Single Group title. The rest of this header's
                        ' groups are skipped, but later header rows still run.
                        MessageBox.Show("ERROR : " & ex.Message, "Single Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
                Application.DoEvents()
            Next

        Catch ex As Exception
            ' Reached only for errors outside the two inner Try blocks, such as the header select
            ' itself.
            result = False
            Discount = 0.0
            MessageBox.Show("ERROR : " & ex.Message, "Promotion_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Discount
    End Function

    ''' <summary>
    ''' Shares xRound_ComboSet × xDiscBaht among the set's super SKU rows in Temp_ComboSet, then
    ''' among the items inside each super SKU. It saves one CBS detail-discount row per item and
    ''' puts the whole amount on the header.
    ''' </summary>
    Friend Shared Function Promotion_ComboSet_Discount(ByRef ComboSetObj As ComboSet, ByVal xRound_ComboSet As Integer, _
                                                       ByVal xDiscBaht As Double, ByVal xOrderNo As String, _
                                                       ByVal xCSetNo As String, ByVal xGroupCode As String, _
                                                       ByVal xStepNo As Integer) As Boolean
        Dim ItemCode As String = ""
        Dim ItemQuantity As Double = 0
        Dim DocQuantity As Double = 0
        Dim DocQuantityPackage As Double = 0
        Dim DiscountAmount As Double = 0.0
        Dim DefaultUnit As Int16 = 0
        Dim DocAmount As Double = 0.0
        Dim TotalQty As Double = 0.0
        Dim SuperItemCode As String = ""

        Try
            ' For example, 3 rounds × 20 baht gives eDiscount = 60.
            Dim eDiscount As Double = xRound_ComboSet * xDiscBaht

            ' These three totals are the denominators for the shares below. In Double arithmetic a
            ' zero total gives Infinity or NaN, not an exception.
            Dim TotalQtyByUnit As Double = ComboSetObj.get_SUM_QtyActived_Temp_ComboSet(xOrderNo, xCSetNo)
            Dim TotalAmtByUnit As Double = ComboSetObj.get_SUM_AmountActived_Temp_ComboSet(xOrderNo, xCSetNo)
            Dim TotalAmountByStep As Double = ComboSetObj.get_SUM_Amount_Temp_ComboSet(xOrderNo, xCSetNo)

            Dim dt As New DataSet
            ComboSetObj.Select_Temp_ComboSet(dt, xOrderNo, xCSetNo)

            For Each dr As DataRow In dt.Tables("Temp_ComboSet").Rows
                ItemCode = CV.String(dr.Item("SuperSKU"))
                DocQuantity = CV.Double(dr.Item("OrderQty"))
                DocQuantityPackage = CV.Double(dr.Item("OrderQtyCS"))
                ItemQuantity = CV.Double(dr.Item("UseQty"))
                Dim ItemQuantityPackage = CV.Double(dr.Item("UseQtyCS"))
                DefaultUnit = CV.Short(dr.Item("BigUnit"))
                Dim [Step] As Int16 = CV.Short(dr.Item("StepNo"))
                ' Price is the summed amount of this super SKU on the document's detail lines. It
                ' is read with Invoice.DocNo rather than xOrderNo.
                Dim Price As Double = ComboSetObj.get_SUM_Amt_OF_SuperSKU_InDetail(Invoice.DocNo, ItemCode)
                'Calculate Discount
                If [Step] = 0 Then
                    ' StepNo 0 splits by quantity used: the cases used in case mode, the pieces
                    ' otherwise. For example, 60 × (2 / 6) = 20 for a row that used 2 of 6 units.
                    If DefaultUnit = 1 Then
                        DiscountAmount = eDiscount * (ItemQuantityPackage / TotalQtyByUnit)
                    Else
                        DiscountAmount = eDiscount * (ItemQuantity / TotalQtyByUnit)
                    End If
                Else
                    ' Any other step splits by value. In case mode the share is (Price × OrderQty)
                    ' over the step's total amount. Otherwise it is Price over the used amount;
                    ' for example, Price 300 of 900 gives 60 × 1/3 = 20.
                    If DefaultUnit = 1 Then
                        DiscountAmount = eDiscount * ((Price * DocQuantity) / TotalAmountByStep)
                    Else
                        DiscountAmount = eDiscount * (Price / TotalAmtByUnit)
                    End If
                End If

                ' TotalQty is the super SKU's total item quantity on the document. Each item below
                ' then gets DiscountAmount × its OrderQty / TotalQty. For example, 20 × 4/10 = 8.
                TotalQty = ComboSetObj.get_SUM_Qty_OF_SuperSKU_InDetail(Invoice.DocNo, ItemCode)

                Dim dtSuper As New DataSet
                ComboSetObj.Select_ItemCode_In_SuperSKU(dtSuper, Invoice.DocNo, ItemCode)
                For Each dr2 As DataRow In dtSuper.Tables("Item").Rows
                    SuperItemCode = CV.String(dr2.Item("ItemCode"))
                    ' DocAmount holds the OrderQty column, so the share below is by quantity, not
                    ' by value.
                    DocAmount = CV.Double(dr2.Item("OrderQty"))
                    Dim OrderAmount As Double = CV.Double(dr2.Item("OrderAmount"))

                    Dim SumDiscount As Double = DiscountAmount * (DocAmount / TotalQty)

                    ' The DocType "3" and type "CBS" match what Promotion_ComboSet deletes at the
                    ' start of a run, so these rows are the ones cleared on the next
                    ' recalculation.
                    Dim Detail_Discount As Transac.Detail_Discount = New Transac.Detail_Discount
                    Detail_Discount.QtyActived = DocAmount
                    Detail_Discount.DocNo = Invoice.DocNo
                    Detail_Discount.DocType = "3"
                    Detail_Discount.DiscountType = "CBS"
                    Detail_Discount.DiscountNo = xCSetNo
                    Detail_Discount.DiscountCode = xGroupCode
                    Detail_Discount.DiscountStep = xStepNo
                    Detail_Discount.Code = SuperItemCode
                    Detail_Discount.DiscountAmount = SumDiscount
                    Detail_Discount.DiscountAmountBaht = SumDiscount
                    Detail_Discount.DiscountAmountPercent = 0.0
                    Detail_Discount.DiscountLevel1 = 0.0
                    Detail_Discount.DiscountLevel2 = 0.0
                    Detail_Discount.DiscountLevel3 = 0.0
                    ' An existing matching row is updated instead of having a second row inserted
                    ' for the same item, set and step.
                    result = ComboSetObj.ExistDetailDiscount(Detail_Discount)
                    If result = True Then
                        result = ComboSetObj.UpdateDetailDiscount(Detail_Discount)
                    Else
                        result = ComboSetObj.SaveDetailDiscount(Detail_Discount)
                    End If
                    Application.DoEvents()
                Next
                Application.DoEvents()
            Next

            ' The header is given eDiscount directly, not the sum of the item shares written
            ' above.
            result = ComboSetObj.Update_Header_DiscComboSet(Invoice.DocNo, eDiscount)
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Promotion_ComboSet_Discount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Spreads each detail line's CBS discount (SumDiscount) by its share of quantity, rewrites net
    ''' amount and VAT on the line, and returns the rounded total. A final difference between the
    ''' rounded line shares and that total is passed to Update_Diff_AvgDiscComboSet. It takes no
    ''' document argument and uses Invoice.DocNo.
    ''' </summary>
    Friend Shared Function ComboSet_Discount_Update_Detail_Header(ByRef ComboSetObj As ComboSet) As Double
        Dim promDiscountAmount As Double = 0.0
        Dim ItemCode As String = ""
        Dim Seq As Integer
        Dim SumOrderQty As Double = 0.0
        Dim DiscAmount As Double = 0.0
        Dim UnitPrice As Double = 0.0
        Dim NetAmount As Double = 0.0
        Dim VatAmount As Double = 0.0
        Dim VatStatus As String = ""
        Dim DetailDiscount As Double = 0.0
        Dim RoundDiscount As Double = 0.0
        Dim SumDetailDiscount As Double = 0.0
        Try
            Dim dt As New DataSet
            ComboSetObj.Select_OrderDetail_In_ComboSetDiscount_For_AverageDiscount(dt, Invoice.DocNo)

            For Each dr As DataRow In dt.Tables("Detail").Rows
                ItemCode = CV.String(dr.Item("ItemCode"))
                Seq = CV.Integer(dr.Item("Seq"))
                DiscAmount = CV.Double(dr.Item("SumDiscount"))
                ' UnitPrice holds the line's OrderQty. The discount here is SumDiscount × OrderQty
                ' / SumOrderQty; for example, 30 × 2/6 = 10.
                UnitPrice = CV.Double(dr.Item("OrderQty"))
                SumOrderQty = CV.Double(dr.Item("SumOrderQty"))
                Dim Factor6 As Double = CV.Double(dr.Item("Factor6"))
                Dim DocAmount As Double = CV.Double(dr.Item("Amount"))
                VatStatus = CV.String(dr.Item("VatStatus"))

                'Calculate Discount
                DetailDiscount = DiscAmount * (UnitPrice / SumOrderQty)

                'Calculate NetAmount
                NetAmount = DocAmount - DetailDiscount
                ' Net is rounded to 2 places by LANRERO.CRound before VAT is worked out from it
                ' through InvoiceLogic.Calculate_Vat, so VAT follows the rounded net.
                NetAmount = LANRERO.CRound(NetAmount, 2)

                'Calculate VAT
                VatAmount = InvoiceLogic.Calculate_Vat(NetAmount, VatStatus)

                If Not Factor6.Equals(1.0) Then
                    VatAmount = VatAmount
                End If

                ' Two totals are kept: the raw DiscAmount of each row, and each line share rounded
                ' to 2 places. They are compared after the loop.
                promDiscountAmount += DiscAmount
                RoundDiscount = LANRERO.CRound(DetailDiscount, 2)
                SumDetailDiscount += RoundDiscount

                ' The line is written with the unrounded DetailDiscount, while NetAmount and
                ' VatAmount are the rounded figures.
                result = ComboSetObj.UpdateDetailDiscountComboSet(Invoice.DocNo, ItemCode, Seq, DetailDiscount, NetAmount, VatAmount)
                Application.DoEvents()
            Next
            promDiscountAmount = LANRERO.CRound(promDiscountAmount, 2)

            Dim SumDiff_TransDetail As Double = 0.0
            ' Any gap left by rounding is pushed as a single correction. For example, a total of
            ' 10.00 with rounded shares 3.33 + 3.33 + 3.33 = 9.99 passes 0.01 to
            ' Update_Diff_AvgDiscComboSet.
            If promDiscountAmount <> SumDetailDiscount Then
                SumDiff_TransDetail = promDiscountAmount - SumDetailDiscount
                result = ComboSetObj.Update_Diff_AvgDiscComboSet(Invoice.DocNo, SumDiff_TransDetail)
            End If
        Catch ex As Exception
            ' On error the method returns 0.0, even if some lines were already updated.
            promDiscountAmount = 0.0
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "ComboSet_Discount_Update_Detail_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return promDiscountAmount
    End Function

    ''' <summary>
    ''' Adds free-goods lines for xRound_ComboSet completed sets. With FreeGroup = 1, it hands the
    ''' promotion item group in FreeCode to Promotion_ComboSet_FreeGroup. Otherwise it uses the
    ''' first filled field of FreeCode to FreeCode4 as one item and splits its quantity over that
    ''' item's units.
    ''' </summary>
    Friend Shared Function Promotion_ComboSet_Free(ByRef InvoiceObj As Invoice, ByRef ComboSetObj As ComboSet, ByRef rCSDetail As ComboSet.Detail, _
                                                   ByVal xRound_ComboSet As Integer, ByVal xDefalutUnit As Int16) As Boolean
        Dim ProductObj As New Product
        Dim StockOnVanObj As New StockOnVan

        Try
            Dim ProductType As Product.ProductType = New Product.ProductType
            Dim TransacLineType As Transac.TransacDetailType

            Dim ItemCode As String = ""
            Dim Qty As Integer = 0
            Dim QtyFree As Integer = 0
            Dim CheckNextStep As Boolean = False
            Dim CheckFreeStep1 As Boolean = False

            If rCSDetail.FreeGroup = 1 Then
                If Not rCSDetail.FreeCode.Trim.Equals("") Then
                    ' Free quantity scales with the set count. For example, FreeQty 2 × 3 rounds =
                    ' 6.
                    QtyFree = rCSDetail.FreeQty * xRound_ComboSet
                    ' The return value is not kept here, but it rewrites the Shared result, which
                    ' this method then returns.
                    Promotion_ComboSet_FreeGroup(InvoiceObj, ComboSetObj, rCSDetail, xDefalutUnit, QtyFree, xRound_ComboSet)
                End If
            Else
                If Not rCSDetail.FreeCode.Trim.Equals("") Then
                    QtyFree = rCSDetail.FreeQty * xRound_ComboSet
                    ItemCode = rCSDetail.FreeCode
                    CheckFreeStep1 = False
                    ' Once FreeCode is non-blank, CheckNextStep blocks FreeCode2 to FreeCode4,
                    ' even when QtyFree is 0 or every Add_Detail fails.
                    CheckNextStep = True
                    If QtyFree > 0 Then
                        ProductType = New Product.ProductType
                        ProductObj.Get_Product(ProductType, ItemCode)
                        Dim dtUnit = New DataSet
                        ' Units come back for the quantity requested. The loop below gives each
                        ' unit row, in the order returned, as many whole units as still fit.
                        ProductObj.Select_UnitOfItemByUnitFactor(dtUnit, ItemCode, QtyFree)
                        Dim tmpQtyOrder As Integer = QtyFree
                        Dim UnitFactor As Double = 0.0
                        Dim UnitPrice As Double = 0.0
                        Dim UnitCode As String = ""
                        Dim MaxSeq As Integer = 0

                        Try
                            For Each drunit As DataRow In dtUnit.Tables("UnitOfItem").Rows
                                UnitCode = CV.String(drunit.Item("UnitCode"))
                                UnitFactor = CV.Double(drunit.Item("UnitFactor"))
                                UnitPrice = CV.Double(drunit.Item("UnitPrice"))
                                If tmpQtyOrder > 0 Then
                                    ' The sequence is re-read before each added line, so every
                                    ' free line takes the next Seq after the lines already on the
                                    ' document.
                                    MaxSeq = InvoiceObj.Get_MaxSeq(Invoice.DocNo)
                                    MaxSeq += 1

                                    TransacLineType = New Transac.TransacDetailType

                                    TransacLineType.IsRecord = False
                                    TransacLineType.DocNo = Invoice.DocNo
                                    TransacLineType.TransacType = "3"
                                    TransacLineType.Seq = MaxSeq
                                    TransacLineType.ItemCode = ItemCode
                                    TransacLineType.IsFree = 1
                                    TransacLineType.Cost = ProductType.Cost
                                    TransacLineType.Price = UnitPrice
                                    TransacLineType.PackSize = UnitFactor
                                    TransacLineType.UnitCode = UnitCode
                                    TransacLineType.UnitFactor = UnitFactor
                                    ' Whole units of this size are taken and the remainder is left
                                    ' for the next unit row. For example, 30 with UnitFactor 12
                                    ' gives KeyInQty 2 and Qty 24, leaving 6 for a later row such
                                    ' as factor 1.
                                    TransacLineType.KeyInQty = CV.Integer(Math.Floor(Math.Abs(tmpQtyOrder / UnitFactor)))
                                    TransacLineType.Qty = CV.Integer(TransacLineType.KeyInQty * UnitFactor)
                                    TransacLineType.Amount = 0.0
                                    TransacLineType.ItemDisc = 0.0
                                    TransacLineType.ItemDiscBaht = 0.0
                                    TransacLineType.ItemDiscPerAmt = 0.0
                                    TransacLineType.DiscLevel1 = 0.0
                                    TransacLineType.DiscLevel2 = 0.0
                                    TransacLineType.DiscLevel3 = 0.0
                                    TransacLineType.AvgShopTypeDisc = 0.0
                                    TransacLineType.AvgCustDisc = 0.0
                                    TransacLineType.AvgDiscBaht = 0.0
                                    TransacLineType.AvgDiscPer = 0.0
                                    TransacLineType.WhsCode = Invoice.WhsCode
                                    TransacLineType.VatAmount = 0.0
                                    TransacLineType.NetAmount = 0.0
                                    ' FreeBy carries the number of sets as text for these
                                    ' single-item free lines.
                                    TransacLineType.FreeBy = xRound_ComboSet.ToString()
                                    TransacLineType.Selected = 0
                                    TransacLineType.FlagFree = ""

                                    ' These fields tie the free line to this set and step as CBS
                                    ' goods. GLAccount comes from the FreeGLAccount field that
                                    ' matches the free code used.
                                    TransacLineType.FreeByPromType = "CBS"
                                    TransacLineType.FreeByPromNo = rCSDetail.CSetNo
                                    TransacLineType.FreeByPromCode = rCSDetail.CSetNo
                                    TransacLineType.FreeByStepNo = rCSDetail.StepNo
                                    TransacLineType.GLAccount = rCSDetail.FreeGLAccount
                                    TransacLineType.OrderType = Invoice.OrderType

                                    TransacLineType.AvgGroupDisc = 0.0
                                    TransacLineType.GroupDiscLevel1 = 0.0
                                    TransacLineType.GroupDiscLevel2 = 0.0
                                    TransacLineType.GroupDiscLevel3 = 0.0
                                    TransacLineType.GroupDiscPerAmt = 0.0
                                    TransacLineType.GroupDiscBaht = 0.0

                                    TransacLineType.FreeItemDisc = 0.0
                                    TransacLineType.FreeItemDiscBaht = 0.0
                                    TransacLineType.FreeItemDiscPerAmt = 0.0
                                    TransacLineType.FreeDiscLevel1 = 0.0
                                    TransacLineType.FreeDiscLevel2 = 0.0
                                    TransacLineType.FreeDiscLevel3 = 0.0

                                    'Add
                                    TransacLineType.FreeAvgGroupDisc = 0.0
                                    TransacLineType.FreeGroupDiscLevel1 = 0.0
                                    TransacLineType.FreeGroupDiscLevel2 = 0.0
                                    TransacLineType.FreeGroupDiscLevel3 = 0.0
                                    TransacLineType.FreeGroupDiscPerAmt = 0.0
                                    TransacLineType.FreeGroupDiscBaht = 0.0

                                    result = InvoiceObj.Add_Detail(TransacLineType)

                                    ' Only a successful add lowers the remainder, so after a
                                    ' failure the next unit row tries to cover the same quantity.
                                    If result = True Then
                                        tmpQtyOrder -= TransacLineType.Qty
                                    End If
                                End If
                                Application.DoEvents()
                            Next
                        Catch ex As Exception
                            ' Errors while adding lines show a message but do not stop the method,
                            ' which then returns the last result written.
                            MessageBox.Show("ERROR : " & ex.Message, "Select_UnitOfItemByUnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                End If

                ' FreeCode2 is used only when FreeCode was blank. Unlike FreeCode, it is compared
                ' with "" without Trim, so a value of only spaces still counts as set.
                If CheckNextStep = False AndAlso rCSDetail.FreeCode2 <> "" Then
                    ' Same unit split as for the first free code, using FreeQty2 and
                    ' FreeGLAccount2.
                    QtyFree = rCSDetail.FreeQty2 * xRound_ComboSet
                    ItemCode = rCSDetail.FreeCode2
                    CheckFreeStep1 = False
                    CheckNextStep = True
                    If QtyFree > 0 Then
                        ProductType = New Product.ProductType
                        ProductObj.Get_Product(ProductType, ItemCode)
                        Dim dtUnit = New DataSet
                        ProductObj.Select_UnitOfItemByUnitFactor(dtUnit, ItemCode, QtyFree)
                        Dim tmpQtyOrder As Integer = QtyFree
                        Dim UnitFactor As Double = 0.0
                        Dim UnitPrice As Double = 0.0
                        Dim UnitCode As String = ""
                        Dim MaxSeq As Integer = 0

                        Try
                            For Each drunit As DataRow In dtUnit.Tables("UnitOfItem").Rows
                                UnitCode = CV.String(drunit.Item("UnitCode"))
                                UnitFactor = CV.Double(drunit.Item("UnitFactor"))
                                UnitPrice = CV.Double(drunit.Item("UnitPrice"))
                                If tmpQtyOrder > 0 Then
                                    MaxSeq = InvoiceObj.Get_MaxSeq(Invoice.DocNo)
                                    MaxSeq += 1

                                    TransacLineType = New Transac.TransacDetailType

                                    TransacLineType.IsRecord = False
                                    TransacLineType.DocNo = Invoice.DocNo
                                    TransacLineType.TransacType = "3"
                                    TransacLineType.Seq = MaxSeq
                                    TransacLineType.ItemCode = ItemCode
                                    TransacLineType.IsFree = 1
                                    TransacLineType.Cost = ProductType.Cost
                                    TransacLineType.Price = UnitPrice
                                    TransacLineType.PackSize = UnitFactor
                                    TransacLineType.UnitCode = UnitCode
                                    TransacLineType.UnitFactor = UnitFactor
                                    TransacLineType.KeyInQty = CV.Integer(Math.Floor(Math.Abs(tmpQtyOrder / UnitFactor)))
                                    TransacLineType.Qty = CV.Integer(TransacLineType.KeyInQty * UnitFactor)
                                    TransacLineType.Amount = 0.0
                                    TransacLineType.ItemDisc = 0.0
                                    TransacLineType.ItemDiscBaht = 0.0
                                    TransacLineType.ItemDiscPerAmt = 0.0
                                    TransacLineType.DiscLevel1 = 0.0
                                    TransacLineType.DiscLevel2 = 0.0
                                    TransacLineType.DiscLevel3 = 0.0
                                    TransacLineType.AvgShopTypeDisc = 0.0
                                    TransacLineType.AvgCustDisc = 0.0
                                    TransacLineType.AvgDiscBaht = 0.0
                                    TransacLineType.AvgDiscPer = 0.0
                                    TransacLineType.WhsCode = Invoice.WhsCode
                                    TransacLineType.VatAmount = 0.0
                                    TransacLineType.NetAmount = 0.0
                                    TransacLineType.FreeBy = xRound_ComboSet.ToString()
                                    TransacLineType.Selected = 0
                                    TransacLineType.FlagFree = ""

                                    TransacLineType.FreeByPromType = "CBS"
                                    TransacLineType.FreeByPromNo = rCSDetail.CSetNo
                                    TransacLineType.FreeByPromCode = rCSDetail.CSetNo
                                    TransacLineType.FreeByStepNo = rCSDetail.StepNo
                                    ' GL account for the second free code.
                                    TransacLineType.GLAccount = rCSDetail.FreeGLAccount2
                                    TransacLineType.OrderType = Invoice.OrderType

                                    TransacLineType.AvgGroupDisc = 0.0
                                    TransacLineType.GroupDiscLevel1 = 0.0
                                    TransacLineType.GroupDiscLevel2 = 0.0
                                    TransacLineType.GroupDiscLevel3 = 0.0
                                    TransacLineType.GroupDiscPerAmt = 0.0
                                    TransacLineType.GroupDiscBaht = 0.0

                                    TransacLineType.FreeItemDisc = 0.0
                                    TransacLineType.FreeItemDiscBaht = 0.0
                                    TransacLineType.FreeItemDiscPerAmt = 0.0
                                    TransacLineType.FreeDiscLevel1 = 0.0
                                    TransacLineType.FreeDiscLevel2 = 0.0
                                    TransacLineType.FreeDiscLevel3 = 0.0

                                    'Add
                                    TransacLineType.FreeAvgGroupDisc = 0.0
                                    TransacLineType.FreeGroupDiscLevel1 = 0.0
                                    TransacLineType.FreeGroupDiscLevel2 = 0.0
                                    TransacLineType.FreeGroupDiscLevel3 = 0.0
                                    TransacLineType.FreeGroupDiscPerAmt = 0.0
                                    TransacLineType.FreeGroupDiscBaht = 0.0

                                    result = InvoiceObj.Add_Detail(TransacLineType)

                                    If result = True Then
                                        tmpQtyOrder -= TransacLineType.Qty
                                    End If
                                End If
                                Application.DoEvents()
                            Next
                        Catch ex As Exception
                            MessageBox.Show("ERROR : " & ex.Message, "Select_UnitOfItemByUnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                End If

                ' Third choice: reached only when FreeCode and FreeCode2 were both blank.
                If CheckNextStep = False AndAlso rCSDetail.FreeCode3 <> "" Then
                    QtyFree = rCSDetail.FreeQty3 * xRound_ComboSet
                    ItemCode = rCSDetail.FreeCode3
                    CheckFreeStep1 = False
                    CheckNextStep = True
                    If QtyFree > 0 Then
                        ProductType = New Product.ProductType
                        ProductObj.Get_Product(ProductType, ItemCode)
                        Dim dtUnit = New DataSet
                        ProductObj.Select_UnitOfItemByUnitFactor(dtUnit, ItemCode, QtyFree)
                        Dim tmpQtyOrder As Integer = QtyFree
                        Dim UnitFactor As Double = 0.0
                        Dim UnitPrice As Double = 0.0
                        Dim UnitCode As String = ""
                        Dim MaxSeq As Integer = 0

                        Try
                            For Each drunit As DataRow In dtUnit.Tables("UnitOfItem").Rows
                                UnitCode = CV.String(drunit.Item("UnitCode"))
                                UnitFactor = CV.Double(drunit.Item("UnitFactor"))
                                UnitPrice = CV.Double(drunit.Item("UnitPrice"))
                                If tmpQtyOrder > 0 Then
                                    MaxSeq = InvoiceObj.Get_MaxSeq(Invoice.DocNo)
                                    MaxSeq += 1

                                    TransacLineType = New Transac.TransacDetailType

                                    TransacLineType.IsRecord = False
                                    TransacLineType.DocNo = Invoice.DocNo
                                    TransacLineType.TransacType = "3"
                                    TransacLineType.Seq = MaxSeq
                                    TransacLineType.ItemCode = ItemCode
                                    TransacLineType.IsFree = 1
                                    TransacLineType.Cost = ProductType.Cost
                                    TransacLineType.Price = UnitPrice
                                    TransacLineType.PackSize = UnitFactor
                                    TransacLineType.UnitCode = UnitCode
                                    TransacLineType.UnitFactor = UnitFactor
                                    TransacLineType.KeyInQty = CV.Integer(Math.Floor(Math.Abs(tmpQtyOrder / UnitFactor)))
                                    TransacLineType.Qty = CV.Integer(TransacLineType.KeyInQty * UnitFactor)
                                    TransacLineType.Amount = 0.0
                                    TransacLineType.ItemDisc = 0.0
                                    TransacLineType.ItemDiscBaht = 0.0
                                    TransacLineType.ItemDiscPerAmt = 0.0
                                    TransacLineType.DiscLevel1 = 0.0
                                    TransacLineType.DiscLevel2 = 0.0
                                    TransacLineType.DiscLevel3 = 0.0
                                    TransacLineType.AvgShopTypeDisc = 0.0
                                    TransacLineType.AvgCustDisc = 0.0
                                    TransacLineType.AvgDiscBaht = 0.0
                                    TransacLineType.AvgDiscPer = 0.0
                                    TransacLineType.WhsCode = Invoice.WhsCode
                                    TransacLineType.VatAmount = 0.0
                                    TransacLineType.NetAmount = 0.0
                                    TransacLineType.FreeBy = xRound_ComboSet.ToString()
                                    TransacLineType.Selected = 0
                                    TransacLineType.FlagFree = ""

                                    TransacLineType.FreeByPromType = "CBS"
                                    TransacLineType.FreeByPromNo = rCSDetail.CSetNo
                                    TransacLineType.FreeByPromCode = rCSDetail.CSetNo
                                    TransacLineType.FreeByStepNo = rCSDetail.StepNo
                                    ' GL account for the third free code.
                                    TransacLineType.GLAccount = rCSDetail.FreeGLAccount3
                                    TransacLineType.OrderType = Invoice.OrderType

                                    TransacLineType.AvgGroupDisc = 0.0
                                    TransacLineType.GroupDiscLevel1 = 0.0
                                    TransacLineType.GroupDiscLevel2 = 0.0
                                    TransacLineType.GroupDiscLevel3 = 0.0
                                    TransacLineType.GroupDiscPerAmt = 0.0
                                    TransacLineType.GroupDiscBaht = 0.0

                                    TransacLineType.FreeItemDisc = 0.0
                                    TransacLineType.FreeItemDiscBaht = 0.0
                                    TransacLineType.FreeItemDiscPerAmt = 0.0
                                    TransacLineType.FreeDiscLevel1 = 0.0
                                    TransacLineType.FreeDiscLevel2 = 0.0
                                    TransacLineType.FreeDiscLevel3 = 0.0

                                    'Add
                                    TransacLineType.FreeAvgGroupDisc = 0.0
                                    TransacLineType.FreeGroupDiscLevel1 = 0.0
                                    TransacLineType.FreeGroupDiscLevel2 = 0.0
                                    TransacLineType.FreeGroupDiscLevel3 = 0.0
                                    TransacLineType.FreeGroupDiscPerAmt = 0.0
                                    TransacLineType.FreeGroupDiscBaht = 0.0

                                    result = InvoiceObj.Add_Detail(TransacLineType)

                                    If result = True Then
                                        tmpQtyOrder -= TransacLineType.Qty
                                    End If
                                End If
                                Application.DoEvents()
                            Next
                        Catch ex As Exception
                            MessageBox.Show("ERROR : " & ex.Message, "Select_UnitOfItemByUnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                End If

                ' Last choice: reached only when the three earlier free codes were blank.
                If CheckNextStep = False AndAlso rCSDetail.FreeCode4 <> "" Then
                    QtyFree = rCSDetail.FreeQty4 * xRound_ComboSet
                    ItemCode = rCSDetail.FreeCode4
                    CheckFreeStep1 = False
                    CheckNextStep = True
                    If QtyFree > 0 Then
                        ProductType = New Product.ProductType
                        ProductObj.Get_Product(ProductType, ItemCode)
                        Dim dtUnit = New DataSet
                        ProductObj.Select_UnitOfItemByUnitFactor(dtUnit, ItemCode, QtyFree)
                        Dim tmpQtyOrder As Integer = QtyFree
                        Dim UnitFactor As Double = 0.0
                        Dim UnitPrice As Double = 0.0
                        Dim UnitCode As String = ""
                        Dim MaxSeq As Integer = 0

                        Try
                            For Each drunit As DataRow In dtUnit.Tables("UnitOfItem").Rows
                                UnitCode = CV.String(drunit.Item("UnitCode"))
                                UnitFactor = CV.Double(drunit.Item("UnitFactor"))
                                UnitPrice = CV.Double(drunit.Item("UnitPrice"))
                                If tmpQtyOrder > 0 Then
                                    MaxSeq = InvoiceObj.Get_MaxSeq(Invoice.DocNo)
                                    MaxSeq += 1

                                    TransacLineType = New Transac.TransacDetailType

                                    TransacLineType.IsRecord = False
                                    TransacLineType.DocNo = Invoice.DocNo
                                    TransacLineType.TransacType = "3"
                                    TransacLineType.Seq = MaxSeq
                                    TransacLineType.ItemCode = ItemCode
                                    TransacLineType.IsFree = 1
                                    TransacLineType.Cost = ProductType.Cost
                                    TransacLineType.Price = UnitPrice
                                    TransacLineType.PackSize = UnitFactor
                                    TransacLineType.UnitCode = UnitCode
                                    TransacLineType.UnitFactor = UnitFactor
                                    TransacLineType.KeyInQty = CV.Integer(Math.Floor(Math.Abs(tmpQtyOrder / UnitFactor)))
                                    TransacLineType.Qty = CV.Integer(TransacLineType.KeyInQty * UnitFactor)
                                    TransacLineType.Amount = 0.0
                                    TransacLineType.ItemDisc = 0.0
                                    TransacLineType.ItemDiscBaht = 0.0
                                    TransacLineType.ItemDiscPerAmt = 0.0
                                    TransacLineType.DiscLevel1 = 0.0
                                    TransacLineType.DiscLevel2 = 0.0
                                    TransacLineType.DiscLevel3 = 0.0
                                    TransacLineType.AvgShopTypeDisc = 0.0
                                    TransacLineType.AvgCustDisc = 0.0
                                    TransacLineType.AvgDiscBaht = 0.0
                                    TransacLineType.AvgDiscPer = 0.0
                                    TransacLineType.WhsCode = Invoice.WhsCode
                                    TransacLineType.VatAmount = 0.0
                                    TransacLineType.NetAmount = 0.0
                                    TransacLineType.FreeBy = xRound_ComboSet.ToString()
                                    TransacLineType.Selected = 0
                                    TransacLineType.FlagFree = ""

                                    TransacLineType.FreeByPromType = "CBS"
                                    TransacLineType.FreeByPromNo = rCSDetail.CSetNo
                                    TransacLineType.FreeByPromCode = rCSDetail.CSetNo
                                    TransacLineType.FreeByStepNo = rCSDetail.StepNo
                                    ' GL account for the fourth free code.
                                    TransacLineType.GLAccount = rCSDetail.FreeGLAccount4
                                    TransacLineType.OrderType = Invoice.OrderType

                                    TransacLineType.AvgGroupDisc = 0.0
                                    TransacLineType.GroupDiscLevel1 = 0.0
                                    TransacLineType.GroupDiscLevel2 = 0.0
                                    TransacLineType.GroupDiscLevel3 = 0.0
                                    TransacLineType.GroupDiscPerAmt = 0.0
                                    TransacLineType.GroupDiscBaht = 0.0

                                    TransacLineType.FreeItemDisc = 0.0
                                    TransacLineType.FreeItemDiscBaht = 0.0
                                    TransacLineType.FreeItemDiscPerAmt = 0.0
                                    TransacLineType.FreeDiscLevel1 = 0.0
                                    TransacLineType.FreeDiscLevel2 = 0.0
                                    TransacLineType.FreeDiscLevel3 = 0.0

                                    'Add
                                    TransacLineType.FreeAvgGroupDisc = 0.0
                                    TransacLineType.FreeGroupDiscLevel1 = 0.0
                                    TransacLineType.FreeGroupDiscLevel2 = 0.0
                                    TransacLineType.FreeGroupDiscLevel3 = 0.0
                                    TransacLineType.FreeGroupDiscPerAmt = 0.0
                                    TransacLineType.FreeGroupDiscBaht = 0.0

                                    result = InvoiceObj.Add_Detail(TransacLineType)

                                    If result = True Then
                                        tmpQtyOrder -= TransacLineType.Qty
                                    End If
                                End If
                                Application.DoEvents()
                            Next
                        Catch ex As Exception
                            MessageBox.Show("ERROR : " & ex.Message, "Select_UnitOfItemByUnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                End If

            End If

        Catch ex As Exception
            ' Errors outside the inner unit loops end up here. Lines already added stay on the
            ' document.
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Promotion_ComboSet_Free", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Adds free lines for the items of promotion group FreeCode. With xDefalutUnit = 1 each item
    ''' gets FreeQty times its default unit factor. Otherwise it gets xFreeQty in the unit chosen by
    ''' quantity. Errors set result to False and show a message.
    ''' </summary>
    Friend Shared Function Promotion_ComboSet_FreeGroup(ByRef InvoiceObj As Invoice, ByRef ComboSetObj As ComboSet, ByRef rCSDetail As ComboSet.Detail, _
                                                        ByVal xDefalutUnit As Int16, ByVal xFreeQty As Integer, _
                                                        ByVal xRound_ComboSet As Integer) As Boolean
        Dim PromotionObj As New Promotion
        Dim ProductObj As New Product
        Dim UnitOfItemObj As New UnitOfItem
        Dim StockOnVanObj As New StockOnVan
        Dim TransacLineType As Transac.TransacDetailType
        Dim ItemCode As String = ""
        Dim Qty As Integer = 0
        Dim MaxSeq As Integer = 0
        Dim UnitFactor As Int16 = 0
        Dim ProductType As Product.ProductType
        Dim UnitOfItemType As UnitOfItem.UnitOfItemType

        Try
            Dim dt As DataSet = New DataSet
            ' Qty starts at the caller's xFreeQty, which is already FreeQty × rounds.
            Qty = xFreeQty
            If 0 = True Then
                PromotionObj.Select_PromotionGroupItem_AllItem(dt, rCSDetail.FreeCode)
            Else
                PromotionObj.Select_PromotionGroupItem(dt, rCSDetail.FreeCode)
            End If


            For Each dritem As DataRow In dt.Tables("PromGroupItem").Rows
                ItemCode = CV.String(dritem.Item("ItemCode"))

                If xDefalutUnit = 1 Then
                    UnitOfItemType = New UnitOfItem.UnitOfItemType
                    UnitOfItemObj.Get_UnitOfItem_Default(UnitOfItemType, ItemCode)
                    If UnitOfItemType.IsRecord = True Then
                        ' Here rCSDetail.FreeQty is used, not xFreeQty, so the number of sets is
                        ' not multiplied in. For example, FreeQty 2 with factor 12 gives 24
                        ' whatever the round count. Without a default unit record, Qty keeps its
                        ' previous value.
                        Qty = CInt(rCSDetail.FreeQty * UnitOfItemType.UnitFactor)
                    End If
                End If

                ' Outside the default-unit mode, Qty is one amount shared by all items. After the
                ' first item's line is added, Qty drops by that line's Qty, which leaves 0, so
                ' later items are skipped.
                Dim tmpQtyOrder As Integer = Qty
                If xDefalutUnit = 1 Then
                    UnitOfItemType = New UnitOfItem.UnitOfItemType
                    UnitOfItemObj.Get_UnitOfItem_Default(UnitOfItemType, ItemCode)
                Else
                    UnitOfItemType = New UnitOfItem.UnitOfItemType
                    ' In piece mode the unit is chosen from the quantity itself, and the whole
                    ' quantity goes on one line in that unit.
                    UnitOfItemObj.Get_UnitOfItem_byFactor(UnitOfItemType, ItemCode, tmpQtyOrder)
                End If

                ' Items with no quantity left, or with no unit found (factor 0), get no line.
                If tmpQtyOrder > 0 AndAlso UnitOfItemType.UnitFactor <> 0 Then
                    ProductType = New Product.ProductType
                    ProductObj.Get_Product(ProductType, ItemCode)

                    MaxSeq = InvoiceObj.Get_MaxSeq(Invoice.DocNo)
                    MaxSeq += 1

                    TransacLineType.IsRecord = False
                    TransacLineType.DocNo = Invoice.DocNo
                    TransacLineType.TransacType = "3"
                    TransacLineType.Seq = MaxSeq
                    TransacLineType.ItemCode = ItemCode
                    TransacLineType.IsFree = 1
                    TransacLineType.Cost = ProductType.Cost
                    TransacLineType.Price = UnitOfItemType.UnitPrice
                    TransacLineType.PackSize = UnitOfItemType.UnitFactor
                    TransacLineType.UnitCode = UnitOfItemType.UnitCode
                    TransacLineType.UnitFactor = UnitOfItemType.UnitFactor
                    ' Qty is set directly to the whole amount without splitting it into units, and
                    ' KeyInQty is not set here.
                    TransacLineType.Qty = tmpQtyOrder
                    TransacLineType.Amount = 0.0
                    TransacLineType.ItemDisc = 0.0
                    TransacLineType.ItemDiscBaht = 0.0
                    TransacLineType.ItemDiscPerAmt = 0.0
                    TransacLineType.DiscLevel1 = 0.0
                    TransacLineType.DiscLevel2 = 0.0
                    TransacLineType.DiscLevel3 = 0.0
                    TransacLineType.AvgShopTypeDisc = 0.0
                    TransacLineType.AvgCustDisc = 0.0
                    TransacLineType.AvgDiscBaht = 0.0
                    TransacLineType.AvgDiscPer = 0.0
                    TransacLineType.WhsCode = Invoice.WhsCode
                    TransacLineType.VatAmount = 0.0
                    TransacLineType.NetAmount = 0.0
                    ' Group free lines keep FreeCode in FreeBy and carry FlagFree "FG". The
                    ' single-item free lines instead carry the round count and a blank flag.
                    TransacLineType.FreeBy = rCSDetail.FreeCode
                    TransacLineType.Selected = 0
                    TransacLineType.FlagFree = "FG"
                    TransacLineType.FreeByPromType = "CBS"
                    TransacLineType.FreeByPromNo = rCSDetail.CSetNo
                    TransacLineType.FreeByPromCode = rCSDetail.CSetNo
                    TransacLineType.FreeByStepNo = rCSDetail.StepNo
                    TransacLineType.GLAccount = rCSDetail.FreeGLAccount

                    TransacLineType.OrderType = Invoice.OrderType

                    TransacLineType.AvgGroupDisc = 0.0
                    TransacLineType.GroupDiscLevel1 = 0.0
                    TransacLineType.GroupDiscLevel2 = 0.0
                    TransacLineType.GroupDiscLevel3 = 0.0
                    TransacLineType.GroupDiscPerAmt = 0.0
                    TransacLineType.GroupDiscBaht = 0.0

                    TransacLineType.FreeItemDisc = 0.0
                    TransacLineType.FreeItemDiscBaht = 0.0
                    TransacLineType.FreeItemDiscPerAmt = 0.0
                    TransacLineType.FreeDiscLevel1 = 0.0
                    TransacLineType.FreeDiscLevel2 = 0.0
                    TransacLineType.FreeDiscLevel3 = 0.0

                    'Add
                    TransacLineType.FreeAvgGroupDisc = 0.0
                    TransacLineType.FreeGroupDiscLevel1 = 0.0
                    TransacLineType.FreeGroupDiscLevel2 = 0.0
                    TransacLineType.FreeGroupDiscLevel3 = 0.0
                    TransacLineType.FreeGroupDiscPerAmt = 0.0
                    TransacLineType.FreeGroupDiscBaht = 0.0

                    ' Records the set count and the per-set free quantity as "rounds:FreeQty". For
                    ' example, 3 sets of 2 give "3:2".
                    TransacLineType.PointByPromType = CStr(xRound_ComboSet) & ":" & CStr(rCSDetail.FreeQty)

                    result = InvoiceObj.Add_Detail(TransacLineType)

                    If result = True Then
                        Qty -= TransacLineType.Qty
                    End If
                End If
                Application.DoEvents()
            Next

            ' True is set after the loop whatever each Add_Detail returned, so only an exception
            ' produces False.
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Promotion_ComboSet_FreeGroup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Writes this set's usage back to the document's detail lines, one Update_Detail_Use_ComboSet
    ''' call per Temp_SuperSKU_Group row. The return is the result of the last update, or the
    ''' earlier Shared value if there were no rows.
    ''' </summary>
    Friend Shared Function OrderDetail_Stamp_Use_ComboSet(ByRef ComboSetObj As ComboSet, ByVal xCSetNo As String, ByVal xDocNo As String) As Boolean
        Dim GroupCode As String = ""
        Dim OrderQty As Integer = 0
        Dim SuperSKU As String = ""

        Try
            Dim dt As New DataSet
            ComboSetObj.Select_Temp_SuperSKU_Group(dt)
            For Each dr As DataRow In dt.Tables("Temp_SuperSKU_Group").Rows
                GroupCode = CV.String(dr.Item("ItemCode"))  'item --> group
                OrderQty = CV.Integer(dr.Item("OrderQty"))
                ' Each row's OrderQty is passed with the set number, so usage is recorded per
                ' group code for this set.
                result = ComboSetObj.Update_Detail_Use_ComboSet(xDocNo, GroupCode, xCSetNo, OrderQty)
                Application.DoEvents()
            Next
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "OrderDetail_Stamp_Use_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Copies each combo-set detail line of the document into Temp_ComboSet_List, with its super
    ''' SKU, item, default unit factor, piece Qty and case QtyCS. Create_Temp_ComboSet totals from
    ''' this table, so it must run first.
    ''' </summary>
    Friend Shared Function Create_Temp_ComboSet_List(ByRef ComboSetObj As ComboSet, ByVal xDocNo As String) As Boolean
        Dim ItemCode As String
        Dim SuperSKU As String
        Try
            Dim dt As New DataSet
            ComboSetObj.Select_Transac_Detail_ComboSet_List(dt, xDocNo)

            For Each dr As DataRow In dt.Tables("Detail").Rows
                Dim UnitFactor As Integer = 0
                SuperSKU = CV.String(dr.Item("SuperSKU"))
                ItemCode = CV.String(dr.Item("ItemCode"))
                UnitFactor = CV.Integer(dr.Item("DefaultUnitFactor"))
                Dim Qty As Integer = CV.Integer(dr.Item("Qty"))
                Dim QtyCS As Integer = CV.Integer(dr.Item("QtyCS"))
                result = ComboSetObj.Save_Temp_ComboSet_List(xDocNo, SuperSKU, ItemCode, UnitFactor, Qty, QtyCS)
                Application.DoEvents()
            Next
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Create_Temp_ComboSet_List", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Builds one Temp_ComboSet row per super SKU on the document. The quantities come from the
    ''' totals over Temp_ComboSet_List, not from the detail row itself.
    ''' </summary>
    Friend Shared Function Create_Temp_ComboSet(ByRef ComboSetObj As ComboSet, ByVal xDocNo As String) As Boolean
        Try
            Dim dt As New DataSet
            ComboSetObj.Select_Transac_Detail_ComboSet_SuperSKU(dt, xDocNo)
            For Each dr As DataRow In dt.Tables("Detail").Rows
                Dim QtyCS As Integer = 0
                Dim Qty As Integer = 0
                Dim SuperSKU As String = ""
                SuperSKU = CV.String(dr.Item("SuperSKU"))
                Qty = ComboSetObj.Get_Qty_Temp_ComboSet_List(xDocNo, SuperSKU)
                QtyCS = ComboSetObj.Get_QtyCS_Temp_ComboSet_List(xDocNo, SuperSKU)
                result = ComboSetObj.Save_Temp_ComboSet(xDocNo, SuperSKU, Qty, QtyCS)
                Application.DoEvents()
            Next
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Create_Temp_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Fills Temp_SuperSKU with one row per group detail of the set. It stores the order quantities
    ''' and the number of whole minimum orders (Rounds) that the Loop_ComboSet selects read by
    ''' group.
    ''' </summary>
    Public Shared Function Create_Temp_SuperSKU(ByRef ComboSetObj As ComboSet, ByVal xDocNo As String, ByVal xCSetNo As String) As Boolean
        Try
            Dim dt As New DataSet
            ComboSetObj.Select_GroupDetail_SuperSKU(dt, xCSetNo, xDocNo)

            For Each dr As DataRow In dt.Tables("Detail").Rows
                Dim GroupCode As String
                Dim MinimumOrder As Integer = 0
                Dim SuperSKU As String
                Dim OrderQty As Integer = 0
                Dim OrderQtyCS As Integer = 0
                Dim Rounds As Integer = 0
                Dim DefaultUnit As Int16 = 0
                GroupCode = CV.String(dr.Item("GroupCode"))
                MinimumOrder = CV.Integer(dr.Item("MinimumOrder"))
                SuperSKU = CV.String(dr.Item("PGISuperSKU"))
                OrderQty = CV.Integer(dr.Item("OrderQty"))
                OrderQtyCS = CV.Integer(dr.Item("OrderQtyCS"))
                DefaultUnit = CV.Short(dr.Item("BigUnit"))
                If MinimumOrder > 0 Then
                    ' Integer division keeps whole minimum orders only: 7 \ 2 gives 3. A
                    ' MinimumOrder of 0 stores OrderQty itself, so there is no division by zero.
                    Rounds = OrderQty \ MinimumOrder
                Else
                    Rounds = OrderQty
                End If
                ' Rows keep their GroupCode, so the single-group path's SUM, MAX and Loop selects
                ' can filter down to one group.
                result = ComboSetObj.Save_Temp_SuperSKU(GroupCode, MinimumOrder, SuperSKU, OrderQty, OrderQtyCS, Rounds, DefaultUnit)
                Application.DoEvents()
            Next
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Create_Temp_SuperSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Multi-group version of the temp build: one row per group, with QtyPerSet passed in the
    ''' Rounds argument instead of a computed number of minimum orders.
    ''' </summary>
    Friend Shared Function Create_Temp_SuperSKU_Mutiple(ByRef ComboSetObj As ComboSet, ByVal xDocNo As String, ByVal xCSetNo As String) As Boolean
        Try
            Dim dt As New DataSet
            ComboSetObj.Select_GroupDetail_Multi_Group(dt, xCSetNo, xDocNo)

            For Each dr As DataRow In dt.Tables("Detail").Rows
                Dim GroupCode As String
                Dim MinimumOrder As Integer = 0
                Dim SuperSKU As String = ""
                Dim OrderQty As Integer = 0
                Dim OrderQtyCS As Integer = 0
                Dim Rounds As Integer = 0
                Dim DefaultUnit As Int16 = 0
                GroupCode = CV.String(dr.Item("GroupCode"))
                MinimumOrder = CV.Integer(dr.Item("MinimumOrder"))
                OrderQty = CV.Integer(dr.Item("OrderQty"))
                OrderQtyCS = CV.Integer(dr.Item("OrderQtyCS"))
                Rounds = CV.Integer(dr.Item("QtyPerSet"))
                DefaultUnit = CV.Short(dr.Item("BigUnit"))
                result = ComboSetObj.Save_Temp_SuperSKU(GroupCode, MinimumOrder, SuperSKU, OrderQty, OrderQtyCS, Rounds, DefaultUnit)
                Application.DoEvents()
            Next
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Create_Temp_SuperSKU_Mutiple", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Two-stage check on the set's Temp_ComboSet rows: first the row count, then the number of
    ''' rows whose case or piece quantity reaches its MinimumOrder. For example, with xMinimumSKU 2
    ''' and case quantities 5, 1, 4 against minimum 3, two rows count and the result is True.
    ''' </summary>
    Friend Shared Function Verify_Minimum_SKU(ByRef ComboSetObj As ComboSet, ByVal xCSetNo As String, _
                                              ByVal xDefaultUnit As Int16, ByVal xMinimumSKU As Integer) As Boolean
        Dim Status As Boolean = False
        Dim MinimumOrder As Integer = 0
        Dim OrderQty As Integer = 0
        Dim OrderQtyCS As Integer = 0
        Dim CountSKU As Integer = 0
        Dim PGISuperSKU As String = ""

        Try
            Dim dt As DataSet = New DataSet
            ComboSetObj.Select_Detail_Temp_ComboSet(dt, xCSetNo, Invoice.DocNo)

            ' Too few rows fails straight away, without reading quantities. An xMinimumSKU of 0
            ' passes even when there are no rows.
            If dt.Tables("Detail").Rows.Count >= xMinimumSKU Then
                For Each dr As DataRow In dt.Tables("Detail").Rows
                    PGISuperSKU = CV.String(dr.Item("PGISuperSKU"))
                    MinimumOrder = CV.Integer(dr.Item("MinimumOrder"))
                    OrderQty = CV.Integer(dr.Item("OrderQty"))
                    OrderQtyCS = CV.Integer(dr.Item("OrderQtyCS"))
                    If xDefaultUnit = 1 Then
                        If OrderQtyCS >= MinimumOrder Then
                            CountSKU += 1
                        End If
                    Else
                        If OrderQty >= MinimumOrder Then
                            CountSKU += 1
                        End If
                    End If
                    Application.DoEvents()
                Next
                If CountSKU >= xMinimumSKU Then
                    Status = True
                Else
                    Status = False
                End If
            Else
                Status = False
            End If
        Catch ex As Exception
            Status = False
            MessageBox.Show("ERROR : " & ex.Message, "Verify_Minimum_SKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Status
    End Function

    ''' <summary>
    ''' Compares the set's temp rows with their MinimumOrder in cases or pieces: True once any row
    ''' reaches it, whatever its place (items below their minimum are allowed, as MinimumSKU asks
    ''' only for some). With no rows it returns False.
    ''' </summary>
    Public Shared Function Verify_Minimum_Quantity(ByRef ComboSetObj As ComboSet, ByVal xCSetNo As String, ByVal xDefaultUnit As Int16) As Boolean
        Dim Status As Boolean = False
        Dim MinimumOrder As Integer = 0
        Dim OrderQty As Integer = 0
        Dim OrderQtyCS As Integer = 0
        Dim PGISuperSKU As String = ""

        Try
            Dim dt As DataSet = New DataSet
            ' Rows are selected for the whole set, not one group.
            ComboSetObj.Select_Detail_Temp_ComboSet(dt, xCSetNo, Invoice.DocNo)

            For Each dr As DataRow In dt.Tables("Detail").Rows
                PGISuperSKU = CV.String(dr.Item("PGISuperSKU"))
                MinimumOrder = CV.Integer(dr.Item("MinimumOrder"))
                OrderQty = CV.Integer(dr.Item("OrderQty"))
                OrderQtyCS = CV.Integer(dr.Item("OrderQtyCS"))
                If xDefaultUnit = 1 Then
                    If OrderQtyCS >= MinimumOrder Then
                        Status = True
                        Exit For
                    Else
                        Status = False
                    End If
                Else
                    If OrderQty >= MinimumOrder Then
                        Status = True
                        Exit For
                    Else
                        Status = False
                    End If
                End If
                Application.DoEvents()
            Next
        Catch ex As Exception
            Status = False
            MessageBox.Show("ERROR : " & ex.Message, "Verify_Minimum_Quantity", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Status
    End Function

    ''' <summary>
    ''' Same any-row rule as Verify_Minimum_Quantity, but limited to the rows of one group, read
    ''' from the ComboSetDetail table. With no rows it returns False.
    ''' </summary>
    Friend Shared Function Verify_Minimum_Quantity_Group(ByRef ComboSetObj As ComboSet, ByVal xCSetNo As String, ByVal xGroupCode As String, ByVal xDefaultUnit As Int16) As Boolean
        Dim Status As Boolean = False
        Dim MinimumOrder As Integer = 0
        Dim OrderQty As Integer = 0
        Dim OrderQtyCS As Integer = 0
        Dim PGISuperSKU As String = ""

        Try
            Dim dt As DataSet = New DataSet
            ComboSetObj.Select_Detail_Temp_ComboSet_Group(dt, xCSetNo, Invoice.DocNo, xGroupCode)

            For Each dr As DataRow In dt.Tables("ComboSetDetail").Rows
                PGISuperSKU = CV.String(dr.Item("PGISuperSKU"))
                MinimumOrder = CV.Integer(dr.Item("MinimumOrder"))
                OrderQty = CV.Integer(dr.Item("OrderQty"))
                OrderQtyCS = CV.Integer(dr.Item("OrderQtyCS"))
                If xDefaultUnit = 1 Then
                    If OrderQtyCS >= MinimumOrder Then
                        Status = True
                        Exit For
                    Else
                        Status = False
                    End If
                Else
                    If OrderQty >= MinimumOrder Then
                        Status = True
                        Exit For
                    Else
                        Status = False
                    End If
                End If
                Application.DoEvents()
            Next
        Catch ex As Exception
            Status = False
            MessageBox.Show("ERROR : " & ex.Message, "Verify_Minimum_Quantity_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Status
    End Function

    ''' <summary>
    ''' Forms at most one set for a group in the single-group path. It takes each qualifying row's
    ''' MinimumOrder from its balance, records the use, and counts SKUs and quantity taken. It
    ''' returns 1 once the set is reached; otherwise it passes the counts to
    ''' Loop_ComboSet_byQuantity to top up one unit at a time. The loop does not stop at 1, so every
    ''' remaining row in this pass still has its minimum taken.
    ''' </summary>
    Private Shared Function Loop_ComboSet(ByRef ComboSetObj As ComboSet, ByRef rCSDetail As ComboSet.Detail, _
                                          ByVal xGroupCode As String, ByVal xMinimumSKU As Integer, _
                                          ByVal xDefaultUnit As Int16) As Integer
        Dim Status As Integer = 0
        Dim tmpQty As Integer = 0
        Dim tmpSKU As Integer = 0
        Dim GroupCode As String
        Dim MinimumOrder As Integer = 0
        Dim SuperSKU As String
        Dim OrderQty As Integer = 0
        Dim OrderQtyCS As Integer = 0
        Dim Rounds As Integer = 0
        Try
            If xDefaultUnit = 1 Then
                Dim dt As DataSet = New DataSet
                ComboSetObj.Select_Temp_SuperSKU_byMinimumQty_CS(dt, xGroupCode)
                For Each dr As DataRow In dt.Tables("Detail").Rows
                    GroupCode = CV.String(dr.Item("GroupCode"))
                    MinimumOrder = CV.Integer(dr.Item("MinimumOrder"))
                    SuperSKU = CV.String(dr.Item("SuperSKU"))
                    OrderQty = CV.Integer(dr.Item("OrderQty"))
                    OrderQtyCS = CV.Integer(dr.Item("OrderQtyCS"))
                    Rounds = CV.Integer(dr.Item("Rounds"))
                    If OrderQtyCS >= MinimumOrder Then
                        ' The 0-to-1 change comes after the comparison, so a row with minimum 0
                        ' qualifies with any stock, even 0, and still has 1 deducted.
                        If MinimumOrder = 0 Then
                            MinimumOrder = 1
                        End If

                        OrderQtyCS -= MinimumOrder
                        ' Both writes are needed: the lower balance limits later rounds, and the
                        ' Temp_ComboSet usage feeds the discount shares and the stamped
                        ' quantities.
                        result = ComboSetObj.Update_Temp_SuperSKU(GroupCode, SuperSKU, OrderQty, OrderQtyCS, Rounds)
                        result = ComboSetObj.Update_Temp_ComboSet(Invoice.DocNo, SuperSKU, MinimumOrder, xDefaultUnit)
                        tmpSKU += 1
                        tmpQty += MinimumOrder
                    End If

                    ' In case mode, reaching exactly MinimumSKU rows needs BreakByQty as well. Any
                    ' other SKU count sets Status to 1 on quantity alone.
                    If tmpSKU = xMinimumSKU Then
                        If tmpQty >= rCSDetail.BreakByQty Then
                            Status = 1
                        Else
                            Status = 0
                        End If
                    Else
                        If tmpQty >= rCSDetail.BreakByQty Then
                            Status = 1
                        End If
                    End If
                    If tmpSKU = xMinimumSKU Then
                        If tmpQty >= rCSDetail.BreakByQty Then
                            Status = 1
                        Else
                            Status = 0
                        End If
                    Else
                        If tmpQty >= rCSDetail.BreakByQty Then
                            Status = 1
                        End If
                    End If
                    Application.DoEvents()
                Next
                ' Not enough for a set: single units are added on top of what this pass took. For
                ' example, with BreakByQty 5, two rows taking 2 each give 4, and one more unit
                ' brings it to 5 and Status 1.
                If Status = 0 Then
                    Status = Loop_ComboSet_byQuantity(ComboSetObj, rCSDetail, xGroupCode, xDefaultUnit, xMinimumSKU, tmpSKU, tmpQty)
                End If
            Else
                Dim dt As DataSet = New DataSet
                ComboSetObj.Select_Temp_SuperSKU_byMinimumQty(dt, xGroupCode)
                For Each dr As DataRow In dt.Tables("Detail").Rows
                    GroupCode = CV.String(dr.Item("GroupCode"))
                    MinimumOrder = CV.Integer(dr.Item("MinimumOrder"))
                    SuperSKU = CV.String(dr.Item("SuperSKU"))
                    OrderQty = CV.Integer(dr.Item("OrderQty"))
                    OrderQtyCS = CV.Integer(dr.Item("OrderQtyCS"))
                    Rounds = CV.Integer(dr.Item("Rounds"))
                    If OrderQty >= MinimumOrder Then
                        If MinimumOrder = 0 Then
                            MinimumOrder = 1
                        End If
                        OrderQty -= MinimumOrder
                        result = ComboSetObj.Update_Temp_SuperSKU(GroupCode, SuperSKU, OrderQty, OrderQtyCS, Rounds)
                        result = ComboSetObj.Update_Temp_ComboSet(Invoice.DocNo, SuperSKU, MinimumOrder, xDefaultUnit)
                        tmpSKU += 1
                        tmpQty += MinimumOrder
                    End If

                    ' In piece mode both conditions must hold: at least MinimumSKU rows taken and
                    ' the quantity reached.
                    If tmpSKU >= xMinimumSKU AndAlso tmpQty >= rCSDetail.BreakByQty Then
                        Status = 1
                    End If


                    Application.DoEvents()
                Next
                If Status = 0 Then
                    Status = Loop_ComboSet_byQuantity(ComboSetObj, rCSDetail, xGroupCode, xDefaultUnit, xMinimumSKU, tmpSKU, tmpQty)
                End If
            End If

        Catch ex As Exception
            Status = 0
            MessageBox.Show("ERROR : " & ex.Message, "Loop_ComboSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Status
    End Function

    ''' <summary>
    ''' Takes one unit from each row that still has stock, in the order
    ''' Select_Temp_SuperSKU_byRounds returns them. It adds to the counts carried in from
    ''' Loop_ComboSet, and repeats the pass until the set is complete or no row has stock left.
    ''' </summary>
    Private Shared Function Loop_ComboSet_byQuantity(ByRef ComboSetObj As ComboSet, ByRef rCSDetail As ComboSet.Detail, _
                                                     ByVal xGroupCode As String, ByVal xDefaultUnit As Int16, _
                                                     ByVal xMinimumSKU As Integer, _
                                                     ByVal CountSKU As Integer, ByVal CountQty As Integer) As Integer
        Dim Status As Integer = 0
        Dim GroupCode As String = ""
        Dim MinimumOrder As Integer = 0
        Dim SuperSKU As String = ""
        Dim OrderQty As Integer = 0
        Dim OrderQtyCS As Integer = 0
        Dim Rounds As Integer = 0
        Dim Check As Boolean = True

        Try
            ' Keeps making passes until a set is complete or a pass finds no row with stock. Check
            ' is cleared at the start of each pass and set again only when a unit is taken.
            While Status = 0 AndAlso Check
                Check = False
                If xDefaultUnit = 1 Then
                    Dim dt As DataSet = New DataSet
                    ComboSetObj.Select_Temp_SuperSKU_byRounds(dt, xGroupCode, xDefaultUnit)
                    For Each dr As DataRow In dt.Tables("Detail").Rows
                        GroupCode = CV.String(dr.Item("GroupCode"))
                        MinimumOrder = CV.Integer(dr.Item("MinimumOrder"))
                        SuperSKU = CV.String(dr.Item("SuperSKU"))
                        OrderQty = CV.Integer(dr.Item("OrderQty"))
                        OrderQtyCS = CV.Integer(dr.Item("OrderQtyCS"))
                        Rounds = CV.Integer(dr.Item("Rounds"))
                        If OrderQtyCS > 0 Then
                            Check = True
                            ' Each pass takes exactly 1 unit per row with stock, whatever that
                            ' row's MinimumOrder.
                            MinimumOrder = 1
                            OrderQtyCS -= MinimumOrder
                            result = ComboSetObj.Update_Temp_SuperSKU(GroupCode, SuperSKU, OrderQty, OrderQtyCS, Rounds)
                            result = ComboSetObj.Update_Temp_ComboSet(Invoice.DocNo, SuperSKU, MinimumOrder, xDefaultUnit)
                            CountSKU += 1
                            CountQty += MinimumOrder
                        End If

                        ' The same status rule as the case branch of Loop_ComboSet, used here for
                        ' both units. Hitting exactly xMinimumSKU needs the quantity too; any
                        ' other count needs only the quantity.
                        If CountSKU = xMinimumSKU Then
                            If CountQty >= rCSDetail.BreakByQty Then
                                Status = 1
                            Else
                                Status = 0
                            End If
                        Else
                            If CountQty >= rCSDetail.BreakByQty Then
                                Status = 1
                            End If
                        End If
                        Application.DoEvents()
                    Next
                Else
                    Dim dt As DataSet = New DataSet
                    ComboSetObj.Select_Temp_SuperSKU_byRounds(dt, xGroupCode, xDefaultUnit)
                    For Each dr As DataRow In dt.Tables("Detail").Rows
                        GroupCode = CV.String(dr.Item("GroupCode"))
                        MinimumOrder = CV.Integer(dr.Item("MinimumOrder"))
                        SuperSKU = CV.String(dr.Item("SuperSKU"))
                        OrderQty = CV.Integer(dr.Item("OrderQty"))
                        OrderQtyCS = CV.Integer(dr.Item("OrderQtyCS"))
                        Rounds = CV.Integer(dr.Item("Rounds"))
                        If OrderQty > 0 Then
                            Check = True
                            MinimumOrder = 1
                            OrderQty -= MinimumOrder
                            result = ComboSetObj.Update_Temp_SuperSKU(GroupCode, SuperSKU, OrderQty, OrderQtyCS, Rounds)
                            result = ComboSetObj.Update_Temp_ComboSet(Invoice.DocNo, SuperSKU, MinimumOrder, xDefaultUnit)
                            CountSKU += 1
                            CountQty += MinimumOrder
                        End If

                        If CountSKU = xMinimumSKU Then
                            If CountQty >= rCSDetail.BreakByQty Then
                                Status = 1
                            Else
                                Status = 0
                            End If
                        Else
                            If CountQty >= rCSDetail.BreakByQty Then
                                Status = 1
                            End If
                        End If
                        Application.DoEvents()
                    Next
                End If
            End While
        Catch ex As Exception
            ' On error the status reached so far is returned, and units already taken stay
            ' deducted.
            MessageBox.Show("ERROR : " & ex.Message, "Loop_ComboSet_by_Quantity", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Status
    End Function

    ''' <summary>
    ''' Spreads one set's QtyPerSet for a group over its super SKU rows in Temp_ComboSet. Each row
    ''' whose balance allows it takes its MinimumOrder. For example, with QtyPerSet 4, minimums 2,
    ''' 2, 2 and balances 5, 1, 3, the first and third rows take 2 each. The total taken can go past
    ''' QtyPerSet: with QtyPerSet 3 and minimum 2, two rows take 4 and CountQtyPerSet ends at −1.
    ''' </summary>
    Friend Shared Function Update_Temp_ComboSet_Multi_Group(ByRef ComboSetObj As ComboSet, ByVal xDocNo As String, _
                                                            ByVal xGroupCode As String, ByVal xQtyPerSet As Integer, _
                                                            ByVal xDefaultUnit As Int16) As Boolean
        Dim SuperSKU As String
        Dim BalanceQty As Integer
        Dim BalanceQtyCS As Integer
        Dim MinimumSKU As Integer
        Dim CountQtyPerSet As Integer
        Try
            CountQtyPerSet = xQtyPerSet
            Dim dt As New DataSet
            ComboSetObj.Select_Temp_SuperSKU_Multiple_Group(dt, xDocNo, xGroupCode)
            For Each dr As DataRow In dt.Tables("Temp_ComboSet").Rows
                SuperSKU = CV.String(dr.Item("SuperSKU"))
                BalanceQty = CV.Integer(dr.Item("BalanceQty"))
                BalanceQtyCS = CV.Integer(dr.Item("BalanceQtyCS"))
                MinimumSKU = CV.Integer(dr.Item("MinimumOrder"))
                ' As in Loop_ComboSet, a MinimumOrder of 0 still takes 1 unit.
                If MinimumSKU = 0 Then
                    MinimumSKU = 1
                End If
                If xDefaultUnit = 1 Then
                    ' Rows are used in the order the select returns them, until the per-set
                    ' quantity is covered.
                    If CountQtyPerSet > 0 AndAlso BalanceQtyCS >= MinimumSKU Then
                        result = ComboSetObj.Update_Temp_ComboSet(xDocNo, SuperSKU, MinimumSKU, xDefaultUnit)
                        CountQtyPerSet -= MinimumSKU
                    End If
                Else
                    If CountQtyPerSet > 0 AndAlso BalanceQty >= MinimumSKU Then
                        result = ComboSetObj.Update_Temp_ComboSet(xDocNo, SuperSKU, MinimumSKU, xDefaultUnit)
                        CountQtyPerSet -= MinimumSKU
                    End If
                End If
                Application.DoEvents()
            Next
            ' When a pass covers part but not all of the per-set quantity, another pass for the
            ' rest re-reads the balances from the temp table.
            If CountQtyPerSet > 0 AndAlso CountQtyPerSet < xQtyPerSet Then
                ' The recursion ends because each call is given the smaller remainder as its own
                ' xQtyPerSet. A pass that takes nothing leaves CountQtyPerSet equal to it, and the
                ' condition fails.
                Update_Temp_ComboSet_Multi_Group(ComboSetObj, xDocNo, xGroupCode, CountQtyPerSet, xDefaultUnit)
            End If
            ' True after a pass with no exception, whatever the individual updates returned.
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Temp_ComboSet_Multi_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

End Class
