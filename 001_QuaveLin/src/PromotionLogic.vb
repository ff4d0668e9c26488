Imports CrystalDecisions.Shared
Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.CrystalReports.Engine

Public Class PromotionLogic
    ''' <summary>
    ''' This is a class-wide flag written by most routines here, including nested calls. A routine
    ''' that returns it reports whichever call set it last.
    ''' </summary>
    Private Shared result As Boolean = False

    ''' <summary>
    ''' Returns the four codes DCI, DCG, FRI and FRG ordered by their priority values, highest
    ''' first. Ties go to DCI, then DCG, then FRI, then FRG, because an earlier code wins on
    ''' equality while DCG and FRG need a strict lead over DCI and FRI. Example: DiscItem 2,
    ''' DiscGroup 5, FreeItem 5 and FreeGroup 1 give DCG, FRI, DCI, FRG.
    ''' </summary>
    Public Shared Function Sort_Priority(ByVal DiscItem_P As Int16, ByVal DiscGroup_P As Int16, ByVal FreeItem_P As Int16, ByVal FreeGroup_P As Int16) As String()
        ' xPrority holds the four codes from first place to last, and each Return inside the
        ' branches comes only after all four slots are set.
        Dim xPrority(3) As String
        Try
            ' DCI takes first place when its value is at least each of the other three, so any tie
            ' for the top goes to DCI. Example: all four equal to 3 give DCI, DCG, FRI, FRG.
            If DiscItem_P >= DiscGroup_P AndAlso DiscItem_P >= FreeItem_P AndAlso DiscItem_P >= FreeGroup_P Then
                xPrority(0) = "DCI"
                ' With DCI placed first, DCG comes second when it is at least both free codes, so
                ' DCG wins a tie with FRI or FRG for second place.
                If DiscGroup_P >= FreeItem_P AndAlso DiscGroup_P >= FreeGroup_P Then
                    xPrority(1) = "DCG"
                    If FreeItem_P >= FreeGroup_P Then
                        xPrority(2) = "FRI"
                        xPrority(3) = "FRG"
                    Else
                        xPrority(2) = "FRG"
                        xPrority(3) = "FRI"
                    End If
                    Return xPrority
                ElseIf FreeItem_P >= DiscGroup_P AndAlso FreeItem_P >= FreeGroup_P Then
                    xPrority(1) = "FRI"
                    If DiscGroup_P >= FreeGroup_P Then
                        xPrority(2) = "DCG"
                        xPrority(3) = "FRG"
                    Else
                        xPrority(2) = "FRG"
                        xPrority(3) = "DCG"
                    End If
                    Return xPrority
                ElseIf FreeGroup_P >= DiscGroup_P AndAlso FreeGroup_P >= FreeGroup_P Then
                    xPrority(1) = "FRG"
                    If DiscGroup_P >= FreeItem_P Then
                        xPrority(2) = "DCG"
                        xPrority(3) = "FRI"
                    Else
                        xPrority(2) = "FRI"
                        xPrority(3) = "DCG"
                    End If
                    Return xPrority
                End If
            ElseIf DiscGroup_P > DiscItem_P AndAlso DiscGroup_P >= FreeItem_P AndAlso DiscGroup_P >= FreeGroup_P Then
                xPrority(0) = "DCG"
                ' DCI comes second when it is at least both free codes. No strict test is needed,
                ' because DCI is earliest in the tie order.
                If DiscItem_P >= FreeItem_P AndAlso DiscItem_P >= FreeGroup_P Then
                    xPrority(1) = "DCI"
                    If FreeItem_P >= FreeGroup_P Then
                        xPrority(2) = "FRI"
                        xPrority(3) = "FRG"
                    Else
                        xPrority(2) = "FRG"
                        xPrority(3) = "FRI"
                    End If
                    Return xPrority
                ElseIf FreeItem_P >= DiscItem_P AndAlso FreeItem_P >= FreeGroup_P Then
                    xPrority(1) = "FRI"
                    If DiscItem_P >= FreeGroup_P Then
                        xPrority(2) = "DCI"
                        xPrority(3) = "FRG"
                    Else
                        xPrority(2) = "FRG"
                        xPrority(3) = "DCI"
                    End If
                    Return xPrority
                ElseIf FreeGroup_P >= DiscItem_P AndAlso FreeGroup_P >= FreeItem_P Then
                    xPrority(1) = "FRG"
                    If DiscItem_P >= FreeItem_P Then
                        xPrority(2) = "DCI"
                        xPrority(3) = "FRI"
                    Else
                        xPrority(2) = "FRI"
                        xPrority(3) = "DCI"
                    End If
                    Return xPrority
                End If
            ElseIf FreeItem_P >= DiscItem_P AndAlso FreeItem_P >= DiscGroup_P AndAlso FreeItem_P >= FreeGroup_P Then
                xPrority(0) = "FRI"
                ' DCI comes second when it is at least DCG and FRG, so DCI keeps the earlier tie
                ' position against both.
                If DiscItem_P >= DiscGroup_P AndAlso DiscItem_P >= FreeGroup_P Then
                    xPrority(1) = "DCI"
                    If DiscGroup_P >= FreeGroup_P Then
                        xPrority(2) = "DCG"
                        xPrority(3) = "FRG"
                    Else
                        xPrority(2) = "FRG"
                        xPrority(3) = "DCG"
                    End If
                    Return xPrority
                ElseIf DiscGroup_P > DiscItem_P AndAlso DiscGroup_P >= FreeGroup_P Then
                    xPrority(1) = "DCG"
                    If DiscItem_P >= FreeGroup_P Then
                        xPrority(2) = "DCI"
                        xPrority(3) = "FRG"
                    Else
                        xPrority(2) = "FRG"
                        xPrority(3) = "DCI"
                    End If

                    Return xPrority
                ElseIf FreeGroup_P >= DiscItem_P AndAlso FreeGroup_P >= DiscGroup_P Then
                    xPrority(1) = "FRG"
                    ' When DCI equals DCG, DCI takes third place.
                    If DiscItem_P >= DiscGroup_P Then
                        xPrority(2) = "DCI"
                        xPrority(3) = "DCG"
                    Else
                        xPrority(2) = "DCG"
                        xPrority(3) = "DCI"
                    End If

                    Return xPrority
                End If
            ElseIf FreeGroup_P > FreeItem_P AndAlso FreeGroup_P >= DiscItem_P AndAlso FreeGroup_P >= DiscGroup_P Then
                xPrority(0) = "FRG"
                If DiscItem_P >= FreeItem_P AndAlso DiscItem_P >= DiscGroup_P Then
                    xPrority(1) = "DCI"
                    ' The strict comparison lets DCG keep a tie with FRI. Example: DiscItem 3,
                    ' DiscGroup 1, FreeItem 1 and FreeGroup 4 give FRG, DCI, DCG, FRI.
                    If FreeItem_P > DiscGroup_P Then
                        xPrority(2) = "FRI"
                        xPrority(3) = "DCG"
                    Else
                        xPrority(2) = "DCG"
                        xPrority(3) = "FRI"
                    End If
                    Return xPrority
                ElseIf DiscGroup_P > DiscItem_P AndAlso DiscGroup_P >= FreeItem_P Then
                    xPrority(1) = "DCG"
                    If DiscItem_P >= FreeItem_P Then
                        xPrority(2) = "DCI"
                        xPrority(3) = "FRI"
                    Else
                        xPrority(2) = "FRI"
                        xPrority(3) = "DCI"
                    End If

                    Return xPrority
                ElseIf FreeItem_P >= DiscItem_P AndAlso FreeItem_P >= DiscGroup_P Then
                    xPrority(1) = "FRI"
                    If DiscItem_P >= DiscGroup_P Then
                        xPrority(2) = "DCI"
                        xPrority(3) = "DCG"
                    Else
                        xPrority(2) = "DCG"
                        xPrority(3) = "DCI"
                    End If

                    Return xPrority
                End If
            End If
        Catch ex As Exception
            ' If anything fails, the fixed order DCI, DCG, FRI, FRG is returned.
            xPrority(0) = "DCI"
            xPrority(1) = "DCG"
            xPrority(2) = "FRI"
            xPrority(3) = "FRG"
        End Try
        ' Execution also arrives here after the Catch block has filled the default order.
        Return xPrority
    End Function

    ''' <summary>
    ''' Holds the result of one promotion step. AllDisc is the company baht discount plus the three
    ''' shop percentage amounts. DiscBaht is only the baht part and DiscPerAmt only the percentage
    ''' part, so AllDisc equals DiscBaht plus DiscPerAmt up to the 4-place rounding. DiscLevel1 to 3
    ''' hold the step's percentages themselves, not amounts.
    ''' </summary>
    Public Structure PromotionDiscount
        ''' <summary>
        ''' The item and group routines add this figure to the totals they return, and they also
        ''' share it across detail lines.
        ''' </summary>
        Friend AllDisc As Double
        ''' <summary>
        ''' The item routines share this as ItemDiscBaht. The group routines share it by quantity
        ''' under BreakBy Q and by amount otherwise.
        ''' </summary>
        Friend DiscBaht As Double
        ''' <summary>
        ''' Every routine shown shares this percentage amount over lines in proportion to line
        ''' amount.
        ''' </summary>
        Friend DiscPerAmt As Double
        ''' <summary>
        ''' These percentages are copied to the detail line's level fields. The item routines
        ''' overwrite those fields, while the group routines add to them.
        ''' </summary>
        Friend DiscLevel1 As Double
        Friend DiscLevel2 As Double
        Friend DiscLevel3 As Double
        ''' <summary>
        ''' Only the group routines share this value over lines, and they add it into GroupPoint.
        ''' </summary>
        Friend Point As Double
    End Structure

    ''' <summary>
    ''' Fills xPromDisc for one step applied to a quantity and an amount. The outcome is carried
    ''' only by xPromDisc, and the callers shown ignore the Boolean. When the step has no record,
    ''' all amounts come out 0 and only the level percentages and Point are copied.
    ''' </summary>
    Friend Shared Function PromotionStep_Discount(ByRef xPromDisc As PromotionDiscount, ByVal xPromItem As Promotion.PromotionItem, ByVal xPromStep As Promotion.PromotionStep, ByVal xQty As Integer, ByVal xAmount As Double) As Boolean
        ' This holds the number of whole break quantities or break amounts that fit. Math.Floor
        ' returns a Double, which is stored here as an Integer.
        Dim Multiple As Integer = 0
        Dim xDiscBaht As Double = 0
        Dim xQtyStep As Integer
        Dim xAmountStep As Double

        Dim xUnitFactor As Double = 0
        Dim xBreakQty As Integer = 0
        Dim xBreakAmt As Double = 0
        ' The company part is the baht discount from the break rules. The three shop parts are the
        ' amounts from the step's three percentages.
        Dim xDiscBaht_Company As Double = 0
        Dim xDiscPer_Company As Double = 0
        Dim xDiscPer1_Shop As Double = 0
        Dim xDiscPer2_Shop As Double = 0
        Dim xDiscPer3_Shop As Double = 0

        ' These are working copies that are reduced by whole breaks. The percentage parts further
        ' down are computed on the original xAmount instead.
        xQtyStep = xQty
        xAmountStep = xAmount
        Try
            'Calculate Discount Baht
            If xPromStep.IsRecord Then
                ' BreakBy Q works on quantity and A on amount, compared case-insensitively. Any
                ' other value gives no baht discount.
                If xPromItem.BreakBy.ToUpper.Equals("Q") Then
                    ' BreakUnitFactor is read only for quantity breaks, and the PerPC and big-unit
                    ' formulas below divide xQty by it.
                    xBreakQty = xPromStep.BreakQty
                    xUnitFactor = xPromStep.BreakUnitFactor
                    ' PerPC 1 switches to the per-unit-factor rate described below. Any other
                    ' value uses the break-quantity rules.
                    If xPromItem.PerPC = 1 Then
                        'discount by *qty/unit factor = *qty*(disc/unitfactor)
                        If LANRERO.Use_Price_Base_on_BigUnit.Equals("1") Then
                            ' This is a per-piece rate: the step's baht applies per break unit,
                            ' prorated and then floored. Example: qty 30, unit factor 12 and
                            ' DiscBaht 10 give floor(2.5 × 10) = 25. Both settings of
                            ' Use_Price_Base_on_BigUnit compute the same figure here.
                            xDiscBaht = Math.Floor(Math.Abs(xQty / xUnitFactor) * xPromStep.DiscBaht)
                        Else
                            xDiscBaht = Math.Floor(Math.Abs(xQty / xUnitFactor) * xPromStep.DiscBaht)
                        End If
                    Else
                        'discount by *qty 
                        If LANRERO.Use_Price_Base_on_BigUnit.Equals("1") Then
                            ' Big-unit pricing spreads the step's baht over its break quantity and
                            ' charges it per big unit. Example: qty 36, factor 12, DiscBaht 30 and
                            ' BreakQty 5 give floor(3 × 6) = 18.
                            xDiscBaht = Math.Floor(Math.Abs(xQty / xUnitFactor) * Math.Abs(xPromStep.DiscBaht / xBreakQty))
                        Else
                            ' Otherwise the baht is granted once per full break quantity and the
                            ' remainder gets nothing. Example: qty 25, BreakQty 10 and DiscBaht 15
                            ' give 2 × 15 = 30.
                            If xQtyStep >= xBreakQty Then
                                ' Math.Floor gives the number of whole breaks, and each break adds
                                ' one full DiscBaht.
                                Multiple = Math.Floor(Math.Abs(xQtyStep / xBreakQty))
                                xDiscBaht = xDiscBaht + (Multiple * xPromStep.DiscBaht)
                                xQtyStep = xQtyStep - (Multiple * xBreakQty)
                            End If
                        End If

                    End If
                ElseIf xPromItem.BreakBy.ToUpper.Equals("A") Then
                    'how many amount/discount_amount = disc amount
                    xBreakAmt = xPromStep.BreakAmt
                    ' The same whole-multiple rule applies to amount. Example: 1250 against
                    ' BreakAmt 500 with DiscBaht 40 gives 2 × 40 = 80, and the 250 left over earns
                    ' nothing.
                    If xAmountStep >= xBreakAmt Then
                        ' The amount break uses the same whole-multiple count as the quantity
                        ' break, applied to xAmountStep against BreakAmt.
                        Multiple = Math.Floor(Math.Abs(xAmountStep / xBreakAmt))
                        xDiscBaht = xDiscBaht + (Multiple * xPromStep.DiscBaht)
                        xAmountStep = xAmountStep - (Multiple * xBreakAmt)
                    End If
                Else
                    xDiscBaht = 0
                End If

                ' B takes the baht discount first, then applies the three percentages one after
                ' another, each on what is left after the earlier ones. Example: amount 1000, baht
                ' 100 and levels 10, 5, 2 give 90, 40.5 and 15.39, so AllDisc is 245.89.
                If xPromItem.DiscFor.ToUpper.Equals("B") Then
                    xDiscBaht_Company = xDiscBaht
                    ' DiscPerLevel1 goes into the variable named for level 2, level 2 into level
                    ' 3, and level 3 into level 1. Only their sum is stored, so this naming does
                    ' not change AllDisc or DiscPerAmt.
                    xDiscPer2_Shop = (xAmount - xDiscBaht_Company) * xPromStep.DiscPerLevel1 / 100
                    xDiscPer3_Shop = (xAmount - xDiscBaht_Company - xDiscPer2_Shop) * xPromStep.DiscPerLevel2 / 100
                    xDiscPer1_Shop = (xAmount - xDiscBaht_Company - xDiscPer2_Shop - xDiscPer3_Shop) * xPromStep.DiscPerLevel3 / 100
                ElseIf xPromItem.DiscFor.ToUpper.Equals("P") Then
                    ' P applies the percentages one after another starting from the full amount,
                    ' then adds the baht discount on top without lowering the base. Example:
                    ' amount 1000, baht 100 and levels 10, 5, 2 give 100, 45 and 17.1, so AllDisc
                    ' is 262.1.
                    xDiscPer2_Shop = xAmount * xPromStep.DiscPerLevel1 / 100
                    xDiscPer3_Shop = (xAmount - xDiscPer2_Shop) * xPromStep.DiscPerLevel2 / 100
                    xDiscPer1_Shop = (xAmount - xDiscPer2_Shop - xDiscPer3_Shop) * xPromStep.DiscPerLevel3 / 100
                    ' Under P the baht part is taken after the percentages. It never enters their
                    ' base, so this order does not change any figure.
                    xDiscBaht_Company = xDiscBaht
                End If

            End If

            ' With a DiscFor other than B or P every part stays 0, so a computed baht discount is
            ' dropped and AllDisc is 0.
            Dim xAllDisc As Double = xDiscBaht_Company + xDiscPer2_Shop + xDiscPer3_Shop + xDiscPer1_Shop

            ' AllDisc and DiscPerAmt are rounded to 4 places, while DiscBaht is stored as
            ' computed.
            xPromDisc.AllDisc = (LANRERO.CRound(xAllDisc, 4))
            xPromDisc.DiscBaht = xDiscBaht_Company

            xPromDisc.DiscLevel1 = xPromStep.DiscPerLevel1
            xPromDisc.DiscLevel2 = xPromStep.DiscPerLevel2
            xPromDisc.DiscLevel3 = xPromStep.DiscPerLevel3

            xPromDisc.DiscPerAmt = LANRERO.CRound((xDiscPer2_Shop + xDiscPer3_Shop + xDiscPer1_Shop), 4)
            ' Point is copied whole. Unlike the baht discount, it is not multiplied by the number
            ' of breaks.
            xPromDisc.Point = xPromStep.Point

            result = True
        Catch ex As Exception
            result = False
            ' After an error, the fields of xPromDisc that were not yet assigned keep the values
            ' they held before, and the caller continues with them.
            MessageBox.Show("ERROR : " & ex.Message, "PromotionStep_Discount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Applies the item discount promotion (DCI) selected by Invoice.Use_DCI_No to every eligible
    ''' invoice line. It writes each line's share back to the detail rows, adds any step free goods,
    ''' and returns the total discount. The three flags are passed on to the line selection. On an
    ''' error it shows a message and returns 0, while rows already updated stay updated.
    ''' </summary>
    Friend Shared Function Promotion_Discount_Item(ByRef InvoiceObj As Invoice, ByRef PromotionObj As Promotion, ByVal DiscGroup As Boolean, ByVal FreeItem As Boolean, ByVal FreeGroup As Boolean) As Double
        Dim dsSKU, dsDetail As DataSet
        Dim xSuperSku, xItemCode As String
        Dim xSeq As Int16
        Dim xVatstatus As String
        Dim xTotalQty, xTotalQty_multiply_DiscPercent As Integer
        Dim xTotalAmount As Double
        Dim xNetAmount, xVatAmount, xDiscPercent As Double
        Dim xVatRate As Double
        Dim xTaxBase As Double = 0
        Dim xNetAmountOfTax As Double
        Dim xQty As Integer = 0
        Dim xAmount As Double = 0
        Dim xBudget As Promotion.Budget

        ' The function name serves as the accumulator. Each item's AllDisc is added to it, and the
        ' Catch block sets it back to 0.
        Promotion_Discount_Item = 0

        Try
            xBudget = New Promotion.Budget
            ' The budget codes read once here are stamped on every line this promotion touches.
            PromotionObj.Get_Budget(xBudget, "DCI", Invoice.Use_DCI_No)

            dsDetail = New DataSet
            ' The three flags are passed to Select_for_DCI unchanged, and its rows are read from
            ' the table named Detail.
            InvoiceObj.Select_for_DCI(dsDetail, Invoice.DocNo, DiscGroup, FreeItem, FreeGroup)

            For Each dRow As DataRow In dsDetail.Tables("Detail").Rows
                xSuperSku = CV.String(dRow("SuperSKU"))
                ' Factor6 is used only in the later comparison with 1, which decides whether
                ' VatAmount is replaced.
                xVatRate = CV.Double(dRow("Factor6"))
                xItemCode = CV.String(dRow("ItemCode"))

                xQty = CV.Integer(dRow("Qty"))
                ' This Qty and Amount pick the step and are also the divisors when the item's
                ' discount is shared over its lines below.
                xAmount = CV.Double(dRow("Amount"))
                xVatstatus = CV.String(dRow("VatStatus"))


                ' Lines without a super SKU are matched to promotions by their own item code.
                If xSuperSku.Equals("") Then
                    xSuperSku = xItemCode
                End If

                Dim rPromItem As New Promotion.PromotionItem
                ' The lookup uses type DCI, the invoice's DCI number, and the super SKU or item
                ' code. When IsRecord is false, the row gets neither discount nor free goods.
                PromotionObj.Get_PromotionItem(rPromItem, "DCI", Invoice.Use_DCI_No, xSuperSku)

                If rPromItem.IsRecord Then
                    Dim rPromStep As New Promotion.PromotionStep
                    ' The step is chosen on the selected row's total qty and amount, and the
                    ' discount is computed on the same totals, so all detail lines for the item
                    ' share one step.
                    PromotionObj.Get_PromotionStep(rPromStep, rPromItem, xQty, xAmount)

                    If rPromStep.IsRecord Then
                        Dim xPromDisc As New PromotionDiscount
                        ' A new PromotionDiscount is created for each item, so one item's figures
                        ' never carry into the next.
                        PromotionStep_Discount(xPromDisc, rPromItem, rPromStep, xQty, xAmount)

                        ' Each item's AllDisc is added once, however many detail lines later share
                        ' it.
                        Promotion_Discount_Item = Promotion_Discount_Item + xPromDisc.AllDisc

                        'Update discount to invoice detail
                        Dim DiscLevel1, DiscLevel2, DiscLevel3 As Double
                        Dim ItemDiscBaht, ItemDiscPerAmt As Double

                        ' These are reset for each item before its lines are shared.
                        DiscLevel1 = 0 : DiscLevel2 = 0 : DiscLevel3 = 0
                        ItemDiscBaht = 0 : ItemDiscPerAmt = 0

                        dsSKU = New DataSet
                        ' Every detail line with this item code receives a share of the discount
                        ' computed on the totals.
                        InvoiceObj.Select_Detail(dsSKU, Invoice.DocNo, xItemCode)

                        For Each dSKU As DataRow In dsSKU.Tables("Detail").Rows
                            xSeq = CV.Integer(dSKU("Seq"))
                            ' xItemCode is overwritten from each detail row and keeps the last
                            ' row's value after the loop. The Select_Detail call above has already
                            ' used the earlier value.
                            xItemCode = CV.String(dSKU("ItemCode"))
                            xTotalQty = CV.Integer(dSKU("Qty"))
                            ' AmountTotal, not Amount, is the line value used for the amount share
                            ' and as the base for the new net.
                            xTotalAmount = CV.Double(dSKU("AmountTotal"))
                            ' For BreakBy Q with DiscFor P, the percentage part is shared by
                            ' amount and the baht part by quantity. Example: with totals of qty 20
                            ' and amount 2000, DiscPerAmt 200 and DiscBaht 60, a line of qty 5 and
                            ' amount 500 gets 50 + 15 = 65.
                            If rPromItem.BreakBy.ToUpper.Equals("Q") Then
                                If rPromItem.DiscFor.ToUpper.Equals("P") Then
                                    ' DiscPerAmt divided by the item's Amount gives a rate per
                                    ' baht, which is applied to this line's AmountTotal.
                                    DiscLevel1 = (xPromDisc.DiscPerAmt / xAmount) * xTotalAmount
                                    ItemDiscPerAmt = (xPromDisc.DiscPerAmt / xAmount) * xTotalAmount
                                    ItemDiscBaht = 0
                                    ' The baht part becomes a rate per unit of the item's Qty,
                                    ' applied to this line's Qty.
                                    DiscLevel1 = DiscLevel1 + ((xPromDisc.DiscBaht / xQty) * xTotalQty)
                                    ItemDiscBaht = ((xPromDisc.DiscBaht / xQty) * xTotalQty)
                                Else
                                    ' This branch computes the baht part first and the percentage
                                    ' part second. The sum in DiscLevel1 is the same as in the P
                                    ' branch.
                                    DiscLevel1 = (xPromDisc.DiscBaht / xQty) * xTotalQty
                                    ItemDiscBaht = (xPromDisc.DiscBaht / xQty) * xTotalQty
                                    ItemDiscPerAmt = 0
                                    DiscLevel1 = DiscLevel1 + ((xPromDisc.DiscPerAmt / xAmount) * xTotalAmount)
                                    ItemDiscPerAmt = (xPromDisc.DiscPerAmt / xAmount) * xTotalAmount
                                End If

                            Else
                                ' For amount breaks every part is shared by amount. Example:
                                ' AllDisc 150 on a total of 3000 gives a line of 1000 a share of
                                ' 50.
                                DiscLevel1 = (xPromDisc.AllDisc / xAmount) * xTotalAmount
                                ' Under an amount break, the baht and percentage shares add up to
                                ' the AllDisc share, apart from the 4-place rounding.
                                ItemDiscBaht = (xPromDisc.DiscBaht / xAmount) * xTotalAmount
                                ItemDiscPerAmt = (xPromDisc.DiscPerAmt / xAmount) * xTotalAmount
                            End If

                            ' This rounds to 10 places, unlike the 4 places used for group
                            ' discounts.
                            DiscLevel1 = LANRERO.CRound(DiscLevel1, 10)

                            ' Whatever the branch, the stored baht and percentage shares are
                            ' recomputed here by amount. Under BreakBy Q, ItemDiscBaht therefore
                            ' follows amount while ItemDisc follows quantity. Example: totals of
                            ' qty 20 and amount 2000 with DiscBaht 60 give a line of qty 5 and
                            ' amount 800 an ItemDiscBaht of 24, not 15.
                            ItemDiscBaht = (xPromDisc.DiscBaht / xAmount) * xTotalAmount
                            ItemDiscPerAmt = (xPromDisc.DiscPerAmt / xAmount) * xTotalAmount

                            ' The line's VAT is recomputed from its net after this discount.
                            xNetAmount = xTotalAmount - DiscLevel1
                            ' Calculate_Vat receives the new net and the line's VatStatus. Its
                            ' result is used only when Factor6 is not 1.
                            xVatAmount = InvoiceLogic.Calculate_Vat(xNetAmount, xVatstatus)
                            Dim xTransacDetailType As New Transac.TransacDetailType

                            ' The stored line is loaded first, so fields not assigned below go to
                            ' Update_Detail_DCI with their current values.
                            InvoiceObj.Get_Detail(xTransacDetailType, Invoice.DocNo, xSeq, xItemCode, False)
                            ' ItemDisc is replaced rather than added to, unlike the accumulating
                            ' group fields, so repeating the routine with the same inputs gives
                            ' the same share.
                            xTransacDetailType.ItemDisc = DiscLevel1

                            ' The step's percentages, not the amounts, go into the line's three
                            ' level fields.
                            xTransacDetailType.DiscLevel1 = xPromDisc.DiscLevel1
                            xTransacDetailType.DiscLevel2 = xPromDisc.DiscLevel2
                            xTransacDetailType.DiscLevel3 = xPromDisc.DiscLevel3

                            xTransacDetailType.ItemDiscPerAmt = ItemDiscPerAmt
                            xTransacDetailType.ItemDiscBaht = ItemDiscBaht

                            ' NetAmount becomes AmountTotal less this item share alone.
                            xTransacDetailType.NetAmount = xNetAmount

                            ' When Factor6 is 1, the stored VatAmount is left as read. Otherwise
                            ' it is replaced by the VAT on the new net.
                            If xVatRate.Equals(1) Then
                                xNetAmountOfTax = xTaxBase - DiscLevel1
                            Else
                                xNetAmountOfTax = 0
                                xTransacDetailType.VatAmount = xVatAmount
                            End If
                            ' On a discounted line, FreeBy holds the promotion type.
                            xTransacDetailType.FreeBy = rPromItem.PromType
                            xTransacDetailType.NetAmountOfTax = xNetAmountOfTax
                            xTransacDetailType.Budget.BudgetCode = xBudget.BudgetCode
                            xTransacDetailType.Budget.AccountCode = xBudget.AccountCode
                            xTransacDetailType.Budget.SubAccountCode = xBudget.SubAccountCode
                            xTransacDetailType.Budget.CostCenterCode = xBudget.CostCenterCode

                            ' The Boolean from Update_Detail_DCI goes only into the class-wide
                            ' flag, and later calls overwrite it.
                            result = InvoiceObj.Update_Detail_DCI(xTransacDetailType)

                            ' DoEvents keeps the form responsive in these loops. Any event handled
                            ' here runs while the invoice is only partly updated.
                            System.Windows.Forms.Application.DoEvents()
                        Next


                        ' Free goods for the same promotion are added after the discount, using
                        ' the same totals that picked the step.
                        result = Promotion_StepFree(InvoiceObj, PromotionObj, xBudget, rPromItem, xQty, xAmount)

                    End If
                End If

                System.Windows.Forms.Application.DoEvents()
            Next
            ' Reaching this point sets the flag to True and replaces any failure recorded by the
            ' updates or free-goods calls. The function itself returns the summed discount.
            result = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Promotion_Discount_Item", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
            Promotion_Discount_Item = 0
        End Try
    End Function

    ''' <summary>
    ''' Adds free-goods lines for every step the promotion offers at this quantity or amount. Each
    ''' step gives either a promotion group (FreeGroup 1) or one of up to four alternative items.
    ''' Returns the class-wide result as last set during the call.
    ''' </summary>
    Friend Shared Function Promotion_StepFree(ByRef InvoiceObj As Invoice, ByRef PromotionObj As Promotion, ByVal rBudget As Promotion.Budget, ByVal xPromItem As Promotion.PromotionItem, ByVal xQty As Integer, ByVal xAmount As Double) As Boolean
        Dim dsPromStep As DataSet
        Dim xStepNo, xBreakQty, iMaxSeq As Integer
        Dim xBreakAmt As Double
        Dim IsEnough As Boolean = False
        Dim IsFree As Boolean = False
        Dim xMultiple As Double = 0
        Dim xFreeQty As Integer = 0
        Dim xPromQty As Integer
        Dim xPromAmount As Double
        Dim xFreeGroup As Int16

        ' A single Product object serves every free-item lookup in the call.
        Dim objProduct As New Product
        Dim xProductType As Product.ProductType
        Dim objStockOnVan As New StockOnVan
        Dim xTransDetail As Transac.TransacDetailType

        ' Each step row overwrites all five fields of the four slots, so a slot's data always
        ' comes from the current step.
        Dim xFreeItem1, xFreeItem2, xFreeItem3, xFreeItem4 As Promotion.FreeItem

        Dim dsSKU As DataSet
        Dim xUnitCode As String
        Dim xUnitFactor, xPrice As Double
        Dim xQtyRemain, xQtyAvailable, xQtyOrder As Integer
        Dim CheckOK As Boolean = False

        Try
            ' xPromQty and xPromAmount are the remainders passed from step to step. The original
            ' xQty and xAmount only feed the step query.
            xPromQty = xQty
            xPromAmount = xAmount

            xFreeItem1 = New Promotion.FreeItem
            xFreeItem2 = New Promotion.FreeItem
            xFreeItem3 = New Promotion.FreeItem
            xFreeItem4 = New Promotion.FreeItem

            dsPromStep = New DataSet
            ' Steps are used in the order returned. When quantity is consumed per step, later
            ' steps see only what earlier ones left.
            PromotionObj.Select_PromotionStep(dsPromStep, xPromItem, xQty, xAmount)

            ' Each row is one step, carrying its break values, the FreeGroup switch and up to four
            ' free-item slots.
            For Each xStepRow As DataRow In dsPromStep.Tables("PromotionStep").Rows
                xStepNo = CV.Integer(xStepRow("Step"))
                xBreakQty = CV.Integer(xStepRow("BreakQty"))
                xBreakAmt = CV.Double(xStepRow("BreakAmt"))

                ' FreeGroup 1 sends the step to the group routine. Any other value uses the four
                ' item slots.
                xFreeGroup = CV.Short(xStepRow("FreeGroup"))

                xFreeItem1.ItemCode = CV.String(xStepRow("FreeItemCode1"))
                xFreeItem1.Qty = CV.Integer(xStepRow("FreeQty1"))
                xFreeItem1.UnitCode = CV.String(xStepRow("FreeUnitCode1"))
                xFreeItem1.UnitFactor = CV.Double(xStepRow("FreeUnitFactor1"))
                xFreeItem1.GLAccount = CV.String(xStepRow("GLAccount1"))

                xFreeItem2.ItemCode = CV.String(xStepRow("FreeItemCode2"))
                xFreeItem2.Qty = CV.Integer(xStepRow("FreeQty2"))
                xFreeItem2.UnitCode = CV.String(xStepRow("FreeUnitCode2"))
                xFreeItem2.UnitFactor = CV.Double(xStepRow("FreeUnitFactor2"))
                xFreeItem2.GLAccount = CV.String(xStepRow("GLAccount2"))

                xFreeItem3.ItemCode = CV.String(xStepRow("FreeItemCode3"))
                xFreeItem3.Qty = CV.Integer(xStepRow("FreeQty3"))
                xFreeItem3.UnitCode = CV.String(xStepRow("FreeUnitCode3"))
                xFreeItem3.UnitFactor = CV.Double(xStepRow("FreeUnitFactor3"))
                xFreeItem3.GLAccount = CV.String(xStepRow("GLAccount3"))

                xFreeItem4.ItemCode = CV.String(xStepRow("FreeItemCode4"))
                xFreeItem4.Qty = CV.Integer(xStepRow("FreeQty4"))
                xFreeItem4.UnitCode = CV.String(xStepRow("FreeUnitCode4"))
                xFreeItem4.UnitFactor = CV.Double(xStepRow("FreeUnitFactor4"))
                xFreeItem4.GLAccount = CV.String(xStepRow("GLAccount4"))

                ' With Use_Promotion_Free_Weight set to 1, the multiple is the exact ratio and the
                ' first qualifying step takes the whole quantity or amount, so later steps get
                ' nothing. A BreakBy other than Q or A still qualifies here, with a multiple of 1.
                If LANRERO.Use_Promotion_Free_Weight.Equals("1") Then
                    xMultiple = 1
                    IsEnough = True
                    If xPromItem.BreakBy.ToUpper.Equals("Q") Then
                        If xPromQty >= xBreakQty Then
                            ' Example: qty 25 with BreakQty 10 gives a multiple of 2.5, and a free
                            ' qty of 3 then yields floor(7.5) = 7.
                            xMultiple = Math.Abs(xPromQty / xBreakQty)
                            xPromQty = 0
                            IsEnough = True
                        Else
                            IsEnough = False
                        End If
                    ElseIf xPromItem.BreakBy.ToUpper.Equals("A") Then
                        If xPromAmount >= xBreakAmt Then
                            xMultiple = Math.Abs(xPromAmount / xBreakAmt)
                            xPromAmount = 0
                            IsEnough = True
                        Else
                            IsEnough = False
                        End If
                    End If
                Else
                    ' In this mode only whole multiples count and the remainder carries to the
                    ' next step. Example: qty 25 with BreakQty 10 gives a multiple of 2 and leaves
                    ' 5, and a free qty of 3 yields 6.
                    If xPromItem.BreakBy.ToUpper.Equals("Q") Then
                        If xPromQty >= xBreakQty Then
                            xMultiple = Math.Floor(Math.Abs(xPromQty / xBreakQty))
                            ' xMultiple is whole here, and the full breaks it covers are taken out
                            ' of the remainder.
                            xPromQty = xPromQty - (xMultiple * xBreakQty)
                            IsEnough = True
                        Else
                            IsEnough = False
                        End If
                    ElseIf xPromItem.BreakBy.ToUpper.Equals("A") Then
                        If xPromAmount >= xBreakAmt Then
                            xMultiple = Math.Floor(Math.Abs(xPromAmount / xBreakAmt))
                            xPromAmount = xPromAmount - (xMultiple * xBreakAmt)
                            IsEnough = True
                        Else
                            IsEnough = False
                        End If
                    End If
                End If

                ' IsFree is reset for each step, so every step can grant one slot. In
                ' whole-multiple mode, a BreakBy other than Q or A leaves IsEnough and xMultiple
                ' as the previous step set them, which is False and 0 on the first step.
                IsFree = False
                ' A free group step uses only slot 1, and its item code is taken as the group
                ' code.
                If xFreeGroup = 1 Then
                    'FreeItem1
                    If Not xFreeItem1.ItemCode.Equals("") Then
                        If IsEnough Then
                            If LANRERO.Use_Promotion_Free_Weight.Equals("1") Then
                                xFreeQty = CV.Integer(Math.Floor(xFreeItem1.Qty * xMultiple))
                            Else
                                ' xMultiple is already a whole number in this mode, so the product
                                ' needs no flooring.
                                xFreeQty = CV.Integer(xFreeItem1.Qty * xMultiple)
                            End If

                            ' The group routine receives the free quantity already scaled by the
                            ' multiple, along with slot 1's unit data and GL account.
                            CheckOK = Promotion_StepFree_Group(InvoiceObj, PromotionObj, rBudget, xPromItem, xStepNo, xFreeItem1.ItemCode, xFreeQty, xFreeItem1.UnitCode, xFreeItem1.UnitFactor, xFreeItem1.GLAccount)
                        End If
                    End If
                Else

                    'FreeItem1
                    If Not xFreeItem1.ItemCode.Equals("") Then
                        If IsEnough Then

                            If LANRERO.Use_Promotion_Free_Weight.Equals("1") Then
                                xFreeQty = CV.Integer(Math.Floor(xFreeItem1.Qty * xMultiple))
                            Else
                                xFreeQty = CV.Integer(xFreeItem1.Qty * xMultiple)
                            End If

                            ' The first non-empty slot is the one granted even if its computed
                            ' quantity is 0. Slots 2 to 4 are alternatives and are skipped once
                            ' IsFree is set.
                            IsFree = True
                            If xFreeQty > 0 Then

                                xProductType = New Product.ProductType
                                ' Get_Product supplies the item's Cost for the free line. The
                                ' price comes from each unit row instead.
                                objProduct.Get_Product(xProductType, xFreeItem1.ItemCode)

                                dsSKU = New DataSet
                                ' Units are taken in the order returned, and each one absorbs as
                                ' many whole units as fit the remaining free quantity.
                                objProduct.Select_UnitOfItemByUnitFactor(dsSKU, xFreeItem1.ItemCode, xFreeQty)

                                ' xQtyRemain counts in the same base units as the unit factors,
                                ' since each line's Qty is KeyInQty times its factor.
                                xQtyRemain = xFreeQty
                                Try
                                    For Each xDtRow As DataRow In dsSKU.Tables("UnitOfItem").Rows
                                        'Selection row retrieved
                                        xUnitCode = CV.String(xDtRow("UnitCode"))
                                        xUnitFactor = CV.Double(xDtRow("UnitFactor"))
                                        xPrice = CV.Double(xDtRow("UnitPrice"))

                                        ' Once the remainder reaches 0, the remaining unit rows
                                        ' add nothing.
                                        xQtyOrder = xQtyRemain
                                        If xQtyOrder > 0 Then
                                            ' Max Seq is read again before each insert so that
                                            ' consecutive free lines get consecutive numbers.
                                            iMaxSeq = InvoiceObj.Get_MaxSeq(Invoice.DocNo)
                                            iMaxSeq = iMaxSeq + 1

                                            xTransDetail = New Transac.TransacDetailType

                                            xTransDetail.IsRecord = False
                                            xTransDetail.DocNo = Invoice.DocNo
                                            ' Every free line written in this file uses
                                            ' TransacType 3 and IsFree 1.
                                            xTransDetail.TransacType = "3"

                                            xTransDetail.Seq = iMaxSeq
                                            xTransDetail.ItemCode = xFreeItem1.ItemCode
                                            xTransDetail.IsFree = 1

                                            xTransDetail.Cost = xProductType.Cost
                                            ' Price is the unit price of this unit row, while Cost
                                            ' is the product-level cost from Get_Product.
                                            xTransDetail.Price = xPrice
                                            xTransDetail.PackSize = xUnitFactor
                                            xTransDetail.UnitCode = xUnitCode
                                            xTransDetail.UnitFactor = xUnitFactor
                                            ' Example: 30 pieces to give, with a 24-piece unit
                                            ' followed by a 6-piece unit, gives KeyInQty 1 (24
                                            ' pieces) and then 1 (6 pieces). That leaves 0, so no
                                            ' further line is added.
                                            xTransDetail.KeyInQty = CV.Integer(Math.Floor(Math.Abs(xQtyOrder / xUnitFactor)))
                                            ' Qty converts KeyInQty back to base units, so any
                                            ' part of the remainder smaller than this unit is left
                                            ' for the next unit row.
                                            xTransDetail.Qty = CV.Integer(xTransDetail.KeyInQty * xUnitFactor)

                                            ' Free lines carry zero amount, discount and VAT,
                                            ' while cost and unit price are kept on the line.
                                            xTransDetail.Amount = 0
                                            xTransDetail.ItemDisc = 0
                                            xTransDetail.ItemDiscBaht = 0
                                            xTransDetail.ItemDiscPerAmt = 0

                                            xTransDetail.DiscLevel1 = 0
                                            xTransDetail.DiscLevel2 = 0
                                            xTransDetail.DiscLevel3 = 0

                                            xTransDetail.AvgShopTypeDisc = 0
                                            xTransDetail.AvgCustDisc = 0
                                            xTransDetail.AvgDiscBaht = 0
                                            xTransDetail.AvgDiscPer = 0

                                            ' The warehouse and the order type come from the
                                            ' invoice's shared settings.
                                            xTransDetail.WhsCode = Invoice.WhsCode

                                            xTransDetail.VatAmount = 0
                                            xTransDetail.NetAmount = 0
                                            ' FreeBy stores the multiple as text. The FreeByProm
                                            ' fields and the step number link the line back to its
                                            ' promotion.
                                            xTransDetail.FreeBy = xMultiple.ToString

                                            xTransDetail.Selected = 0
                                            ' An empty FlagFree separates item free lines from
                                            ' group free lines.
                                            xTransDetail.FlagFree = ""

                                            xTransDetail.FreeByPromType = xPromItem.PromType
                                            xTransDetail.FreeByPromNo = xPromItem.PromNo
                                            xTransDetail.FreeByPromCode = xPromItem.PromCode
                                            xTransDetail.FreeByStepNo = xStepNo
                                            xTransDetail.GLAccount = xFreeItem1.GLAccount
                                            xTransDetail.OrderType = Invoice.OrderType

                                            'add ใหม่ เพื่อรองรับ กลุ่มฟรี
                                            xTransDetail.AvgGroupDisc = (0)
                                            xTransDetail.GroupDiscLevel1 = (0)
                                            xTransDetail.GroupDiscLevel2 = (0)
                                            xTransDetail.GroupDiscLevel3 = (0)
                                            xTransDetail.GroupDiscPerAmt = (0)
                                            xTransDetail.GroupDiscBaht = (0)

                                            xTransDetail.FreeItemDisc = (0)
                                            xTransDetail.FreeItemDiscBaht = (0)
                                            xTransDetail.FreeItemDiscPerAmt = (0)
                                            xTransDetail.FreeDiscLevel1 = (0)
                                            xTransDetail.FreeDiscLevel2 = (0)
                                            xTransDetail.FreeDiscLevel3 = (0)

                                            xTransDetail.FreeAvgGroupDisc = (0)
                                            xTransDetail.FreeGroupDiscLevel1 = (0)
                                            xTransDetail.FreeGroupDiscLevel2 = (0)
                                            xTransDetail.FreeGroupDiscLevel3 = (0)
                                            xTransDetail.FreeGroupDiscPerAmt = (0)
                                            xTransDetail.FreeGroupDiscBaht = (0)

                                            ' Every free line carries the budget codes passed in
                                            ' by the caller.
                                            xTransDetail.Budget.BudgetCode = rBudget.BudgetCode
                                            xTransDetail.Budget.AccountCode = rBudget.AccountCode
                                            xTransDetail.Budget.SubAccountCode = rBudget.SubAccountCode
                                            xTransDetail.Budget.CostCenterCode = rBudget.CostCenterCode

                                            ' The insert result also goes into the class-wide
                                            ' flag, and this function returns that flag unless a
                                            ' later call changes it.
                                            result = InvoiceObj.Add_Detail(xTransDetail)

                                            ' Only quantity actually written is deducted, so after
                                            ' a failed insert the next unit row tries the same
                                            ' remainder.
                                            If result Then
                                                xQtyRemain = xQtyRemain - xTransDetail.Qty
                                            End If
                                        End If

                                        System.Windows.Forms.Application.DoEvents()
                                    Next xDtRow
                                Catch ex As Exception
                                    ' An error in one item's unit breakdown is shown, and the loop
                                    ' moves on to the next step.
                                    MessageBox.Show("ERROR : " & ex.Message, "SelectUnitOfItemByUnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End Try
                            End If
                        End If
                    End If

                    'FreeItem2
                    If Not IsFree Then
                        If Not xFreeItem2.ItemCode.Equals("") Then
                            If IsEnough Then
                                If LANRERO.Use_Promotion_Free_Weight.Equals("1") Then
                                    xFreeQty = CV.Integer(Math.Floor(xFreeItem2.Qty * xMultiple))
                                Else
                                    xFreeQty = CV.Integer(xFreeItem2.Qty * xMultiple)
                                End If

                                IsFree = True
                                If xFreeQty > 0 Then

                                    xProductType = New Product.ProductType
                                    objProduct.Get_Product(xProductType, xFreeItem2.ItemCode)

                                    dsSKU = New DataSet
                                    ' Slot 2 follows the same unit breakdown and line layout as
                                    ' slot 1, using its own item code and GL account.
                                    objProduct.Select_UnitOfItemByUnitFactor(dsSKU, xFreeItem2.ItemCode, xFreeQty)

                                    xQtyRemain = xFreeQty
                                    Try
                                        For Each xDtRow As DataRow In dsSKU.Tables("UnitOfItem").Rows
                                            'Selection row retrieved
                                            xUnitCode = CV.String(xDtRow("UnitCode"))
                                            xUnitFactor = CV.Double(xDtRow("UnitFactor"))
                                            xPrice = CV.Double(xDtRow("UnitPrice"))

                                            xQtyOrder = xQtyRemain
                                            If xQtyOrder > 0 Then
                                                iMaxSeq = InvoiceObj.Get_MaxSeq(Invoice.DocNo)
                                                iMaxSeq = iMaxSeq + 1

                                                xTransDetail = New Transac.TransacDetailType

                                                xTransDetail.IsRecord = False
                                                xTransDetail.DocNo = Invoice.DocNo
                                                xTransDetail.TransacType = "3"

                                                xTransDetail.Seq = iMaxSeq
                                                xTransDetail.ItemCode = xFreeItem2.ItemCode
                                                xTransDetail.IsFree = 1

                                                xTransDetail.Cost = xProductType.Cost
                                                xTransDetail.Price = xPrice
                                                xTransDetail.PackSize = xUnitFactor
                                                xTransDetail.UnitCode = xUnitCode
                                                xTransDetail.UnitFactor = xUnitFactor
                                                xTransDetail.KeyInQty = CV.Integer(Math.Floor(Math.Abs(xQtyOrder / xUnitFactor)))
                                                xTransDetail.Qty = CV.Integer(xTransDetail.KeyInQty * xUnitFactor)

                                                xTransDetail.Amount = 0
                                                xTransDetail.ItemDisc = 0
                                                xTransDetail.ItemDiscBaht = 0
                                                xTransDetail.ItemDiscPerAmt = 0

                                                xTransDetail.DiscLevel1 = 0
                                                xTransDetail.DiscLevel2 = 0
                                                xTransDetail.DiscLevel3 = 0

                                                xTransDetail.AvgShopTypeDisc = 0
                                                xTransDetail.AvgCustDisc = 0
                                                xTransDetail.AvgDiscBaht = 0
                                                xTransDetail.AvgDiscPer = 0

                                                xTransDetail.WhsCode = Invoice.WhsCode

                                                xTransDetail.VatAmount = 0
                                                xTransDetail.NetAmount = 0
                                                xTransDetail.FreeBy = xMultiple.ToString

                                                xTransDetail.Selected = 0
                                                xTransDetail.FlagFree = ""

                                                xTransDetail.FreeByPromType = xPromItem.PromType
                                                xTransDetail.FreeByPromNo = xPromItem.PromNo
                                                xTransDetail.FreeByPromCode = xPromItem.PromCode
                                                xTransDetail.FreeByStepNo = xStepNo
                                                xTransDetail.GLAccount = xFreeItem2.GLAccount
                                                xTransDetail.OrderType = Invoice.OrderType

                                                'add ใหม่ เพื่อรองรับ กลุ่มฟรี
                                                xTransDetail.AvgGroupDisc = (0)
                                                xTransDetail.GroupDiscLevel1 = (0)
                                                xTransDetail.GroupDiscLevel2 = (0)
                                                xTransDetail.GroupDiscLevel3 = (0)
                                                xTransDetail.GroupDiscPerAmt = (0)
                                                xTransDetail.GroupDiscBaht = (0)

                                                xTransDetail.FreeItemDisc = (0)
                                                xTransDetail.FreeItemDiscBaht = (0)
                                                xTransDetail.FreeItemDiscPerAmt = (0)
                                                xTransDetail.FreeDiscLevel1 = (0)
                                                xTransDetail.FreeDiscLevel2 = (0)
                                                xTransDetail.FreeDiscLevel3 = (0)

                                                xTransDetail.FreeAvgGroupDisc = (0)
                                                xTransDetail.FreeGroupDiscLevel1 = (0)
                                                xTransDetail.FreeGroupDiscLevel2 = (0)
                                                xTransDetail.FreeGroupDiscLevel3 = (0)
                                                xTransDetail.FreeGroupDiscPerAmt = (0)
                                                xTransDetail.FreeGroupDiscBaht = (0)

                                                xTransDetail.Budget.BudgetCode = rBudget.BudgetCode
                                                xTransDetail.Budget.AccountCode = rBudget.AccountCode
                                                xTransDetail.Budget.SubAccountCode = rBudget.SubAccountCode
                                                xTransDetail.Budget.CostCenterCode = rBudget.CostCenterCode

                                                result = InvoiceObj.Add_Detail(xTransDetail)

                                                If result Then
                                                    xQtyRemain = xQtyRemain - xTransDetail.Qty
                                                End If
                                            End If

                                            System.Windows.Forms.Application.DoEvents()
                                        Next xDtRow
                                    Catch ex As Exception
                                        MessageBox.Show("ERROR : " & ex.Message, "SelectUnitOfItemByUnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End Try
                                End If
                            End If
                        End If
                    End If

                    'FreeItem3
                    If Not IsFree Then
                        If Not xFreeItem3.ItemCode.Equals("") Then
                            If IsEnough Then
                                If LANRERO.Use_Promotion_Free_Weight.Equals("1") Then
                                    xFreeQty = CV.Integer(Math.Floor(xFreeItem3.Qty * xMultiple))
                                Else
                                    xFreeQty = CV.Integer(xFreeItem3.Qty * xMultiple)
                                End If

                                IsFree = True
                                If xFreeQty > 0 Then

                                    xProductType = New Product.ProductType
                                    objProduct.Get_Product(xProductType, xFreeItem3.ItemCode)

                                    dsSKU = New DataSet
                                    ' The unit rows for slot 3 are requested with the scaled free
                                    ' quantity, just as for the earlier slots.
                                    objProduct.Select_UnitOfItemByUnitFactor(dsSKU, xFreeItem3.ItemCode, xFreeQty)

                                    xQtyRemain = xFreeQty
                                    Try
                                        For Each xDtRow As DataRow In dsSKU.Tables("UnitOfItem").Rows
                                            'Selection row retrieved
                                            xUnitCode = CV.String(xDtRow("UnitCode"))
                                            xUnitFactor = CV.Double(xDtRow("UnitFactor"))
                                            xPrice = CV.Double(xDtRow("UnitPrice"))

                                            xQtyOrder = xQtyRemain
                                            If xQtyOrder > 0 Then
                                                iMaxSeq = InvoiceObj.Get_MaxSeq(Invoice.DocNo)
                                                iMaxSeq = iMaxSeq + 1

                                                xTransDetail = New Transac.TransacDetailType

                                                xTransDetail.IsRecord = False
                                                xTransDetail.DocNo = Invoice.DocNo
                                                xTransDetail.TransacType = "3"

                                                xTransDetail.Seq = iMaxSeq
                                                xTransDetail.ItemCode = xFreeItem3.ItemCode
                                                xTransDetail.IsFree = 1

                                                xTransDetail.Cost = xProductType.Cost
                                                xTransDetail.Price = xPrice
                                                xTransDetail.PackSize = xUnitFactor
                                                xTransDetail.UnitCode = xUnitCode
                                                xTransDetail.UnitFactor = xUnitFactor
                                                xTransDetail.KeyInQty = CV.Integer(Math.Floor(Math.Abs(xQtyOrder / xUnitFactor)))
                                                xTransDetail.Qty = CV.Integer(xTransDetail.KeyInQty * xUnitFactor)

                                                xTransDetail.Amount = 0
                                                xTransDetail.ItemDisc = 0
                                                xTransDetail.ItemDiscBaht = 0
                                                xTransDetail.ItemDiscPerAmt = 0

                                                xTransDetail.DiscLevel1 = 0
                                                xTransDetail.DiscLevel2 = 0
                                                xTransDetail.DiscLevel3 = 0

                                                xTransDetail.AvgShopTypeDisc = 0
                                                xTransDetail.AvgCustDisc = 0
                                                xTransDetail.AvgDiscBaht = 0
                                                xTransDetail.AvgDiscPer = 0

                                                xTransDetail.WhsCode = Invoice.WhsCode

                                                xTransDetail.VatAmount = 0
                                                xTransDetail.NetAmount = 0
                                                xTransDetail.FreeBy = xMultiple.ToString

                                                xTransDetail.Selected = 0
                                                xTransDetail.FlagFree = ""

                                                xTransDetail.FreeByPromType = xPromItem.PromType
                                                xTransDetail.FreeByPromNo = xPromItem.PromNo
                                                xTransDetail.FreeByPromCode = xPromItem.PromCode
                                                xTransDetail.FreeByStepNo = xStepNo
                                                xTransDetail.GLAccount = xFreeItem3.GLAccount
                                                xTransDetail.OrderType = Invoice.OrderType

                                                'add ใหม่ เพื่อรองรับ กลุ่มฟรี
                                                xTransDetail.AvgGroupDisc = (0)
                                                xTransDetail.GroupDiscLevel1 = (0)
                                                xTransDetail.GroupDiscLevel2 = (0)
                                                xTransDetail.GroupDiscLevel3 = (0)
                                                xTransDetail.GroupDiscPerAmt = (0)
                                                xTransDetail.GroupDiscBaht = (0)

                                                xTransDetail.FreeItemDisc = (0)
                                                xTransDetail.FreeItemDiscBaht = (0)
                                                xTransDetail.FreeItemDiscPerAmt = (0)
                                                xTransDetail.FreeDiscLevel1 = (0)
                                                xTransDetail.FreeDiscLevel2 = (0)
                                                xTransDetail.FreeDiscLevel3 = (0)

                                                xTransDetail.FreeAvgGroupDisc = (0)
                                                xTransDetail.FreeGroupDiscLevel1 = (0)
                                                xTransDetail.FreeGroupDiscLevel2 = (0)
                                                xTransDetail.FreeGroupDiscLevel3 = (0)
                                                xTransDetail.FreeGroupDiscPerAmt = (0)
                                                xTransDetail.FreeGroupDiscBaht = (0)

                                                xTransDetail.Budget.BudgetCode = rBudget.BudgetCode
                                                xTransDetail.Budget.AccountCode = rBudget.AccountCode
                                                xTransDetail.Budget.SubAccountCode = rBudget.SubAccountCode
                                                xTransDetail.Budget.CostCenterCode = rBudget.CostCenterCode

                                                result = InvoiceObj.Add_Detail(xTransDetail)

                                                If result Then
                                                    xQtyRemain = xQtyRemain - xTransDetail.Qty
                                                End If
                                            End If

                                            System.Windows.Forms.Application.DoEvents()
                                        Next xDtRow
                                    Catch ex As Exception
                                        MessageBox.Show("ERROR : " & ex.Message, "SelectUnitOfItemByUnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End Try
                                End If
                            End If

                        End If
                    End If

                    'xFreeItem4
                    If Not IsFree Then
                        If Not xFreeItem4.ItemCode.Equals("") Then
                            If IsEnough Then
                                If LANRERO.Use_Promotion_Free_Weight.Equals("1") Then
                                    xFreeQty = CV.Integer(Math.Floor(xFreeItem4.Qty * xMultiple))
                                Else
                                    xFreeQty = CV.Integer(xFreeItem4.Qty * xMultiple)
                                End If

                                IsFree = True
                                If xFreeQty > 0 Then

                                    xProductType = New Product.ProductType
                                    objProduct.Get_Product(xProductType, xFreeItem4.ItemCode)

                                    dsSKU = New DataSet
                                    ' Slot 4 uses the same unit breakdown as the other slots, so
                                    ' its lines follow the unit order returned here.
                                    objProduct.Select_UnitOfItemByUnitFactor(dsSKU, xFreeItem4.ItemCode, xFreeQty)

                                    xQtyRemain = xFreeQty
                                    Try
                                        For Each xDtRow As DataRow In dsSKU.Tables("UnitOfItem").Rows
                                            'Selection row retrieved
                                            xUnitCode = CV.String(xDtRow("UnitCode"))
                                            xUnitFactor = CV.Double(xDtRow("UnitFactor"))
                                            xPrice = CV.Double(xDtRow("UnitPrice"))

                                            xQtyOrder = xQtyRemain
                                            If xQtyOrder > 0 Then
                                                iMaxSeq = InvoiceObj.Get_MaxSeq(Invoice.DocNo)
                                                iMaxSeq = iMaxSeq + 1

                                                xTransDetail = New Transac.TransacDetailType

                                                xTransDetail.IsRecord = False
                                                xTransDetail.DocNo = Invoice.DocNo
                                                xTransDetail.TransacType = "3"

                                                xTransDetail.Seq = iMaxSeq
                                                xTransDetail.ItemCode = xFreeItem4.ItemCode
                                                xTransDetail.IsFree = 1

                                                xTransDetail.Cost = xProductType.Cost
                                                xTransDetail.Price = xPrice
                                                xTransDetail.PackSize = xUnitFactor
                                                xTransDetail.UnitCode = xUnitCode
                                                xTransDetail.UnitFactor = xUnitFactor
                                                xTransDetail.KeyInQty = CV.Integer(Math.Floor(Math.Abs(xQtyOrder / xUnitFactor)))
                                                xTransDetail.Qty = CV.Integer(xTransDetail.KeyInQty * xUnitFactor)

                                                xTransDetail.Amount = 0
                                                xTransDetail.ItemDisc = 0
                                                xTransDetail.ItemDiscBaht = 0
                                                xTransDetail.ItemDiscPerAmt = 0

                                                xTransDetail.DiscLevel1 = 0
                                                xTransDetail.DiscLevel2 = 0
                                                xTransDetail.DiscLevel3 = 0

                                                xTransDetail.AvgShopTypeDisc = 0
                                                xTransDetail.AvgCustDisc = 0
                                                xTransDetail.AvgDiscBaht = 0
                                                xTransDetail.AvgDiscPer = 0

                                                xTransDetail.WhsCode = Invoice.WhsCode

                                                xTransDetail.VatAmount = 0
                                                xTransDetail.NetAmount = 0
                                                xTransDetail.FreeBy = xMultiple.ToString

                                                xTransDetail.Selected = 0
                                                xTransDetail.FlagFree = ""

                                                xTransDetail.FreeByPromType = xPromItem.PromType
                                                xTransDetail.FreeByPromNo = xPromItem.PromNo
                                                xTransDetail.FreeByPromCode = xPromItem.PromCode
                                                xTransDetail.FreeByStepNo = xStepNo
                                                xTransDetail.GLAccount = xFreeItem4.GLAccount
                                                xTransDetail.OrderType = Invoice.OrderType

                                                'add ใหม่ เพื่อรองรับ กลุ่มฟรี
                                                xTransDetail.AvgGroupDisc = (0)
                                                xTransDetail.GroupDiscLevel1 = (0)
                                                xTransDetail.GroupDiscLevel2 = (0)
                                                xTransDetail.GroupDiscLevel3 = (0)
                                                xTransDetail.GroupDiscPerAmt = (0)
                                                xTransDetail.GroupDiscBaht = (0)

                                                xTransDetail.FreeItemDisc = (0)
                                                xTransDetail.FreeItemDiscBaht = (0)
                                                xTransDetail.FreeItemDiscPerAmt = (0)
                                                xTransDetail.FreeDiscLevel1 = (0)
                                                xTransDetail.FreeDiscLevel2 = (0)
                                                xTransDetail.FreeDiscLevel3 = (0)

                                                xTransDetail.FreeAvgGroupDisc = (0)
                                                xTransDetail.FreeGroupDiscLevel1 = (0)
                                                xTransDetail.FreeGroupDiscLevel2 = (0)
                                                xTransDetail.FreeGroupDiscLevel3 = (0)
                                                xTransDetail.FreeGroupDiscPerAmt = (0)
                                                xTransDetail.FreeGroupDiscBaht = (0)

                                                xTransDetail.Budget.BudgetCode = rBudget.BudgetCode
                                                xTransDetail.Budget.AccountCode = rBudget.AccountCode
                                                xTransDetail.Budget.SubAccountCode = rBudget.SubAccountCode
                                                xTransDetail.Budget.CostCenterCode = rBudget.CostCenterCode

                                                result = InvoiceObj.Add_Detail(xTransDetail)

                                                If result Then
                                                    xQtyRemain = xQtyRemain - xTransDetail.Qty
                                                End If
                                            End If

                                            System.Windows.Forms.Application.DoEvents()
                                        Next xDtRow
                                    Catch ex As Exception
                                        MessageBox.Show("ERROR : " & ex.Message, "SelectUnitOfItemByUnitFactor", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End Try
                                End If
                            End If
                        End If
                    End If
                End If
                System.Windows.Forms.Application.DoEvents()
            Next xStepRow

        Catch ex As Exception
            result = False
            ' An error outside the unit loops ends the whole call, so steps after the failing one
            ' are not processed.
            MessageBox.Show("Error : " & ex.Message, "Promotion_StepFree", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' When no line is added in this call, the returned flag is whatever the caller's earlier
        ' work left in it.
        Return result
    End Function

    ''' <summary>
    ''' Adds free lines for a promotion group, all in the smallest unit: factor 1, or PC when the
    ''' item has no such unit. The whole free quantity goes to the first group item. A later item
    ''' gets a line only if an earlier insert failed, since otherwise the remainder is already 0.
    ''' </summary>
    Friend Shared Function Promotion_StepFree_Group(ByRef InvoiceObj As Invoice, ByRef PromotionObj As Promotion, ByVal rBudget As Promotion.Budget, ByVal xPromItem As Promotion.PromotionItem, ByVal xStepNo As Integer, ByVal xGroupCode As String, ByVal xFreeQty As Integer, ByVal xFreeUnitCode As String, ByVal xFreeUnitFactor As Double, ByVal xFreeGLAccount As String) As Boolean
        Dim dsFree As DataSet
        Dim xItemCode As String = ""
        Dim xUnitCode As String
        Dim xUnitFactor As Double
        Dim xQtyFreeRemain, xQtyFreeOrder, iMaxSeq As Integer
        Dim objProduct As Product
        Dim objUnitOfItem As UnitOfItem
        Dim xProductType As Product.ProductType
        Dim xUnitOfItemType As UnitOfItem.UnitOfItemType
        Dim xTransDetail As Transac.TransacDetailType
        Dim xCheckSku As Boolean = False
        Try
            'Select ข้อมูลกลุ่ม เลือกมาทั้ง supersku=""

            dsFree = New DataSet
            xItemCode = ""
            iMaxSeq = 0
            xUnitFactor = 0
            xQtyFreeRemain = 0
            xQtyFreeOrder = 0

            ' The whole requested quantity starts as the remainder and is offered to the group
            ' items one after another.
            xQtyFreeRemain = xFreeQty

            objProduct = New Product
            objUnitOfItem = New UnitOfItem
            Dim objStockOnVan As New StockOnVan

            ' Group items are read by the group code alone, from the table PromGroupItem.
            PromotionObj.Select_PromotionGroupItem(dsFree, xGroupCode)


            ' Group items are used in the order returned, which decides which item receives the
            ' free quantity.
            For Each xxRow As DataRow In dsFree.Tables("PromGroupItem").Rows
                xItemCode = CV.String(xxRow("ItemCode"))

                xQtyFreeOrder = xQtyFreeRemain
                ' After a successful insert the remainder is 0, so the following items are passed
                ' over without a line.
                If xQtyFreeOrder > 0 Then

                    xProductType = New Product.ProductType
                    ' Cost for the free line comes from the product record.
                    objProduct.Get_Product(xProductType, xItemCode)

                    xUnitOfItemType = New UnitOfItem.UnitOfItemType
                    ' Get_UnitOfItem_byFactor is asked for the item's unit with factor 1.
                    objUnitOfItem.Get_UnitOfItem_byFactor(xUnitOfItemType, xItemCode, 1)

                    ' Without a factor-1 unit, the line is written in PC with factor 1, which
                    ' keeps Qty and KeyInQty equal.
                    If Not xUnitOfItemType.IsRecord Then
                        xUnitOfItemType.UnitCode = "PC"
                        xUnitOfItemType.UnitFactor = 1
                    End If

                    iMaxSeq = InvoiceObj.Get_MaxSeq(Invoice.DocNo)
                    ' Max Seq is read again for each group item, so each new line gets the next
                    ' sequence number.
                    iMaxSeq = iMaxSeq + 1

                    xTransDetail.IsRecord = False
                    xTransDetail.DocNo = Invoice.DocNo
                    xTransDetail.TransacType = "3"

                    xTransDetail.Seq = iMaxSeq
                    xTransDetail.ItemCode = xItemCode
                    xTransDetail.IsFree = 1

                    xTransDetail.Cost = xProductType.Cost
                    ' Price is the unit price of the factor-1 unit found above.
                    xTransDetail.Price = xUnitOfItemType.UnitPrice
                    xTransDetail.PackSize = xUnitOfItemType.UnitFactor
                    xTransDetail.UnitCode = xUnitOfItemType.UnitCode
                    xTransDetail.UnitFactor = xUnitOfItemType.UnitFactor
                    ' Qty is in smallest units, so KeyInQty equals Qty whenever the factor is 1.
                    xTransDetail.Qty = xQtyFreeOrder
                    xTransDetail.KeyInQty = CV.Integer(Math.Floor(Math.Abs(xTransDetail.Qty / xTransDetail.UnitFactor)))
                    xTransDetail.Amount = 0
                    xTransDetail.ItemDisc = 0
                    xTransDetail.ItemDiscBaht = 0
                    xTransDetail.ItemDiscPerAmt = 0

                    xTransDetail.DiscLevel1 = 0
                    xTransDetail.DiscLevel2 = 0
                    xTransDetail.DiscLevel3 = 0

                    xTransDetail.AvgShopTypeDisc = 0
                    xTransDetail.AvgCustDisc = 0
                    xTransDetail.AvgDiscBaht = 0
                    xTransDetail.AvgDiscPer = 0

                    xTransDetail.WhsCode = Invoice.WhsCode

                    xTransDetail.VatAmount = 0
                    xTransDetail.NetAmount = 0
                    ' Group free lines are flagged FG, and FreeBy holds the group code instead of
                    ' a multiple.
                    xTransDetail.FreeBy = xGroupCode

                    xTransDetail.Selected = 0

                    xTransDetail.FlagFree = "FG"

                    xTransDetail.FreeByPromType = xPromItem.PromType
                    xTransDetail.FreeByPromNo = xPromItem.PromNo
                    xTransDetail.FreeByPromCode = xPromItem.PromCode
                    xTransDetail.FreeByStepNo = xStepNo
                    ' The GL account is the one the caller passed, which is empty for
                    ' bill-discount steps.
                    xTransDetail.GLAccount = xFreeGLAccount
                    xTransDetail.OrderType = Invoice.OrderType

                    'add ใหม่ เพื่อรองรับ กลุ่มฟรี
                    xTransDetail.AvgGroupDisc = (0)
                    xTransDetail.GroupDiscLevel1 = (0)
                    xTransDetail.GroupDiscLevel2 = (0)
                    xTransDetail.GroupDiscLevel3 = (0)
                    xTransDetail.GroupDiscPerAmt = (0)
                    xTransDetail.GroupDiscBaht = (0)

                    xTransDetail.FreeItemDisc = (0)
                    xTransDetail.FreeItemDiscBaht = (0)
                    xTransDetail.FreeItemDiscPerAmt = (0)
                    xTransDetail.FreeDiscLevel1 = (0)
                    xTransDetail.FreeDiscLevel2 = (0)
                    xTransDetail.FreeDiscLevel3 = (0)

                    xTransDetail.FreeAvgGroupDisc = (0)
                    xTransDetail.FreeGroupDiscLevel1 = (0)
                    xTransDetail.FreeGroupDiscLevel2 = (0)
                    xTransDetail.FreeGroupDiscLevel3 = (0)
                    xTransDetail.FreeGroupDiscPerAmt = (0)
                    xTransDetail.FreeGroupDiscBaht = (0)

                    xTransDetail.Budget.BudgetCode = rBudget.BudgetCode
                    xTransDetail.Budget.AccountCode = rBudget.AccountCode
                    xTransDetail.Budget.SubAccountCode = rBudget.SubAccountCode
                    xTransDetail.Budget.CostCenterCode = rBudget.CostCenterCode

                    ' On these lines FreeGroupDiscLevel1 carries the requested free quantity
                    ' rather than a discount level, and it overwrites the 0 set above.
                    xTransDetail.FreeGroupDiscLevel1 = xFreeQty

                    result = InvoiceObj.Add_Detail(xTransDetail)
                    If result Then
                        xQtyFreeRemain = xQtyFreeRemain - xTransDetail.Qty
                    End If

                End If


                System.Windows.Forms.Application.DoEvents()
            Next
            ' The routine reports True whenever the loop finishes, whatever the individual inserts
            ' returned.
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Promotion_StepFree_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Applies each group discount promotion (DCG) under Invoice.Use_DCG_No. It totals the
    ''' qualifying group items on the invoice, picks a step, spreads the discount over the matching
    ''' lines and adds step free goods. Returns the discount summed over all groups, or 0 after an
    ''' error, with rows already updated left as they are.
    ''' </summary>
    Friend Shared Function Promotion_Discount_Group(ByRef InvoiceObj As Invoice, ByRef PromotionObj As Promotion, ByVal DiscItem As Boolean, ByVal FreeItem As Boolean, ByVal FreeGroup As Boolean) As Double
        Dim dsGroup, dsGroupItem, dsdetail As DataSet
        Dim xPromItem As Promotion.PromotionItem
        Dim xPromStep As Promotion.PromotionStep
        Dim xBudget As Promotion.Budget

        'Get Header
        Dim xPromCode, xSuperSku, xSku As String
        Dim xMinimumSku, xMinimumOrder As Integer
        Dim xTotalSKU, xBigUnit, xEqualPackSize As Int16
        Dim xSumQty, xQtyFree, xSumQtyMulFac, xQuantity As Integer
        Dim xSumAmt, xTotalGroupAmount As Double
        Dim xCheckOK As Boolean
        Dim xTotalGroupQty As Integer
        Dim xPromQty As Integer = 0
        Dim objProduct As New Product
        Dim xUnitOfItemType As UnitOfItem.UnitOfItemType
        Dim xResultDiscGroup As Double = 0
        Dim xcount As Integer

        Dim xPromAmount As Double = 0
        Dim xPromQty_MulFac As Integer = 0
        Dim PriceLevel As Int16
        Dim PointType As Int16

        Dim xSeq As Int16
        Dim xItemCode, xUnitCode As String
        Dim xUnitFactor, xAmount, xVatRate As Double
        Dim xNetAmountOfTax As Double = 0
        Dim xTaxBase As Double = 0

        Try
            xBudget = New Promotion.Budget
            ' Budget codes are read once under DCG with the invoice's DCG number. They are stamped
            ' on every discounted line and free line of every group.
            PromotionObj.Get_Budget(xBudget, "DCG", Invoice.Use_DCG_No)

            dsGroup = New DataSet
            ' Each PromGroup row is one group promotion code, with its MinimumSKU, BigUnit and
            ' EqualPackSize settings.
            PromotionObj.Select_PromotionGroup(dsGroup, "DCG", Invoice.Use_DCG_No)

            'Loop Group
            For Each xxRow As DataRow In dsGroup.Tables("PromGroup").Rows
                xPromCode = CV.String(xxRow("PromCode"))
                xMinimumSku = CV.Integer(xxRow("MinimumSKU"))
                xBigUnit = CV.Short(xxRow("BigUnit"))
                xEqualPackSize = CV.Short(xxRow("EqualPackSize"))
                ' These counters are cleared for each group, so the count, quantity and amount
                ' never carry over from an earlier group.
                xcount = 0
                xCheckOK = False
                xPromQty_MulFac = 0
                xPromQty = 0
                xPromAmount = 0

                dsGroupItem = New DataSet
                Try

                    If xEqualPackSize = 1 Then
                        ' The invoice number and the three other-promotion flags go to the item
                        ' query. Its rows supply SumOrderQty and SumAmount for each group item.
                        PromotionObj.Select_PromGroupItem_ForDisc(dsGroupItem, xPromCode, Invoice.DocNo, DiscItem, FreeItem, FreeGroup)
                    Else
                        PromotionObj.Select_PromGroupItem_ForDisc(dsGroupItem, xPromCode, Invoice.DocNo, DiscItem, FreeItem, FreeGroup)
                    End If


                    For Each xxItemRow As DataRow In dsGroupItem.Tables("PromGroupItem").Rows


                        xTotalSKU = 0 ' จำนวน SKU ในสินค้าที่ 1 SKU
                        xSuperSku = CV.String(xxItemRow("PGISuperSKU"))
                        xMinimumOrder = CV.Integer(xxItemRow("MinimumOrder"))
                        xSumQty = CV.Integer(xxItemRow("SumOrderQty"))
                        xSumAmt = CV.Double(xxItemRow("SumAmount"))
                        ' xCheckOK is overwritten by every item row, so after the loop it reflects
                        ' the last row returned. Items under their MinimumOrder add nothing to the
                        ' totals.
                        If xSumQty >= xMinimumOrder Then

                            xCheckOK = True
                            ' Only items with a positive amount count toward MinimumSKU.
                            If xSumAmt > 0 Then
                                xcount = xcount + 1
                                ' With BigUnit 1, each item's quantity is also converted to whole
                                ' default units and summed. Example: 30 and 25 pieces with a
                                ' default factor of 12 give 2 + 2 = 4 big units, while the piece
                                ' total is 55.
                                If xBigUnit = 1 Then
                                    xUnitOfItemType = New UnitOfItem.UnitOfItemType
                                    objProduct.Get_UnitOfItem_Default(xUnitOfItemType, xSuperSku)
                                    If xUnitOfItemType.IsRecord Then
                                        xSumQtyMulFac = Math.Floor(Math.Abs(xSumQty / xUnitOfItemType.UnitFactor))
                                    End If
                                    xPromQty_MulFac = xPromQty_MulFac + xSumQtyMulFac
                                End If
                                ' The totals gather only items that passed both checks. The amount
                                ' total is the divisor for every amount share further down.
                                xPromQty = xPromQty + xSumQty
                                xPromAmount = xPromAmount + xSumAmt
                            End If

                        Else
                            xCheckOK = False
                        End If

                        System.Windows.Forms.Application.DoEvents()
                    Next xxItemRow

                Catch ex As Exception
                    ' An error while reading the items is shown, and the group is still judged on
                    ' whatever totals were gathered before it.
                    MessageBox.Show("ERROR : " & ex.Message, "dsGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                If xCheckOK Then
                    ' The group needs at least MinimumSKU counted items before its promotion item
                    ' is looked up.
                    If xcount >= xMinimumSku Then
                        xPromItem = New Promotion.PromotionItem
                        ' The group's promotion item is looked up under DCG by the group's
                        ' PromCode.
                        PromotionObj.Get_PromotionItem(xPromItem, "DCG", Invoice.Use_DCG_No, xPromCode)

                        If xPromItem.IsRecord Then
                            xPromStep = New Promotion.PromotionStep

                            ' Step choice, discount and free goods all use the big-unit count when
                            ' BigUnit is 1, and the piece count otherwise.
                            If xBigUnit = 1 Then

                                PromotionObj.Get_PromotionStep(xPromStep, xPromItem, xPromQty_MulFac, xPromAmount)
                            Else

                                PromotionObj.Get_PromotionStep(xPromStep, xPromItem, xPromQty, xPromAmount)

                            End If

                            If xPromStep.IsRecord Then
                                Dim xPromDisc As New PromotionDiscount
                                If xBigUnit = 1 Then
                                    PromotionStep_Discount(xPromDisc, xPromItem, xPromStep, xPromQty_MulFac, xPromAmount)
                                    ' xResultDiscGroup is a running total across all groups
                                    ' processed so far.
                                    xResultDiscGroup = xResultDiscGroup + xPromDisc.AllDisc
                                Else
                                    PromotionStep_Discount(xPromDisc, xPromItem, xPromStep, xPromQty, xPromAmount)
                                    xResultDiscGroup = xResultDiscGroup + xPromDisc.AllDisc
                                End If

                                ' The test uses the running total over all groups so far. Once one
                                ' group has produced a discount, each later group with a step is
                                ' spread even if its own AllDisc is 0.
                                If xResultDiscGroup > 0 Then

                                    ' This second pass walks every returned item, including items
                                    ' left out of the totals by MinimumOrder or a zero amount, so
                                    ' their lines also receive a share.
                                    For Each xxItemRow As DataRow In dsGroupItem.Tables("PromGroupItem").Rows
                                        xSuperSku = CV.String(xxItemRow("PGISuperSKU"))
                                        Dim DiscLevel1 As Double
                                        Dim DiscLevel2 As Double
                                        Dim DiscLevel3 As Double
                                        Dim DiscBaht As Double
                                        Dim DiscPerAmt As Double
                                        Dim Point As Double
                                        Dim xNetAmount As Double
                                        Dim xVatAmount As Double
                                        Dim xVatstatus As String


                                        dsdetail = New DataSet
                                        ' EqualPackSize 1 selects detail lines by super SKU;
                                        ' otherwise they are selected by item.
                                        If xEqualPackSize = 1 Then
                                            '   Sku กลุ่ม
                                            InvoiceObj.Select_for_DCG_supersku(dsdetail, Invoice.DocNo, xSuperSku, DiscItem, FreeItem, FreeGroup)

                                        Else
                                            '   item กลุ่ม
                                            InvoiceObj.Select_for_DCG(dsdetail, Invoice.DocNo, xSuperSku, DiscItem, FreeItem, FreeGroup)

                                        End If
                                        ' Each matching detail line gets its own share, using the
                                        ' line's Qty, UnitFactor and Amount rather than the group
                                        ' sums.
                                        For Each xxDetailRow As DataRow In dsdetail.Tables("Detail").Rows
                                            xSeq = CV.Integer(xxDetailRow("Seq"))
                                            xItemCode = CV.String(xxDetailRow("ItemCode"))
                                            xQuantity = CV.Integer(xxDetailRow("Qty"))
                                            xUnitCode = CV.String(xxDetailRow("UnitCode"))
                                            xUnitFactor = CV.Double(xxDetailRow("UnitFactor"))
                                            xAmount = CV.Double(xxDetailRow("Amount"))
                                            xVatstatus = CV.String(xxDetailRow("VatStatus"))
                                            xVatRate = CV.Double(xxDetailRow("Factor6"))


                                            ' BreakBy and DiscFor are compared case-sensitively
                                            ' here, unlike in the item routines, so a lowercase q
                                            ' is handled as an amount break.
                                            If xPromItem.BreakBy.Equals("Q") Then
                                                If xPromItem.DiscFor.Equals("P") Then
                                                    ' The percentage part is shared by line amount over
                                                    ' group amount, and the baht part by quantity.
                                                    DiscLevel1 = (xPromDisc.DiscPerAmt / xPromAmount) * xAmount
                                                    DiscPerAmt = (xPromDisc.DiscPerAmt / xPromAmount) * xAmount
                                                    DiscBaht = 0
                                                    If xBigUnit = 1 Then
                                                        Dim xUnitOfItem_Default As Double = objProduct.Get_Default_UnitFactor(xItemCode)

                                                        ' With BigUnit 1, a line below one default unit gets
                                                        ' no baht share, and larger lines share by their
                                                        ' exact unit ratio. Example: DiscBaht 40 over 4 big
                                                        ' units gives a 30-piece line with factor 12 a share
                                                        ' of 40 / 4 × 2.5 = 25.
                                                        If xQuantity >= xUnitOfItem_Default Then
                                                            DiscLevel1 = DiscLevel1 + ((xPromDisc.DiscBaht / xPromQty_MulFac) * Math.Abs(xQuantity / xUnitOfItem_Default))
                                                            DiscBaht = ((xPromDisc.DiscBaht / xPromQty_MulFac) * Math.Abs(xQuantity / xUnitOfItem_Default))
                                                        Else
                                                            DiscLevel1 = DiscLevel1 + 0
                                                            DiscBaht = 0
                                                        End If
                                                    Else
                                                        ' Without BigUnit, the baht part is a rate per piece
                                                        ' of the group's total quantity. Example: DiscBaht
                                                        ' 50 over 100 pieces gives a 20-piece line a share
                                                        ' of 10.
                                                        DiscLevel1 = DiscLevel1 + ((xPromDisc.DiscBaht / xPromQty) * xQuantity)
                                                        DiscBaht = ((xPromDisc.DiscBaht / xPromQty) * xQuantity)
                                                    End If
                                                Else
                                                    ' Outside DiscFor P, the baht part is computed first
                                                    ' and the percentage part is added after. The line
                                                    ' total is the same either way.
                                                    If xBigUnit = 1 Then
                                                        Dim xUnitOfItem_Default As Double = objProduct.Get_Default_UnitFactor(xItemCode)

                                                        If xQuantity >= xUnitOfItem_Default Then
                                                            DiscLevel1 = (xPromDisc.DiscBaht / xPromQty_MulFac) * Math.Abs(xQuantity / xUnitOfItem_Default)
                                                            DiscBaht = (xPromDisc.DiscBaht / xPromQty_MulFac) * Math.Abs(xQuantity / xUnitOfItem_Default)
                                                        Else
                                                            DiscLevel1 = 0
                                                            DiscBaht = 0
                                                        End If

                                                        DiscPerAmt = 0
                                                    Else
                                                        DiscLevel1 = (xPromDisc.DiscBaht / xPromQty) * xQuantity
                                                        DiscBaht = (xPromDisc.DiscBaht / xPromQty) * xQuantity
                                                        DiscPerAmt = 0
                                                    End If
                                                    DiscLevel1 = DiscLevel1 + ((xPromDisc.DiscPerAmt / xPromAmount) * xAmount)
                                                    DiscPerAmt = (xPromDisc.DiscPerAmt / xPromAmount) * xAmount
                                                End If
                                                If xBigUnit = 1 Then
                                                    ' Points under BigUnit use the line's own
                                                    ' UnitFactor, not the default factor used for the
                                                    ' baht share.
                                                    Point = (xPromDisc.Point / xPromQty_MulFac) * Math.Abs(xQuantity / xUnitFactor)
                                                Else
                                                    Point = (xPromDisc.Point / xPromQty) * xQuantity
                                                End If
                                            Else
                                                ' Amount breaks share the discount, baht, percentage
                                                ' and points by the line's amount over the group
                                                ' amount.
                                                DiscLevel1 = (xPromDisc.AllDisc / xPromAmount) * xAmount
                                                DiscBaht = (xPromDisc.DiscBaht / xPromAmount) * xAmount
                                                DiscPerAmt = (xPromDisc.DiscPerAmt / xPromAmount) * xAmount
                                                ' Points are shared by amount here as well. Unlike
                                                ' the three discount figures, Point is not rounded
                                                ' afterwards.
                                                Point = (xPromDisc.Point / xPromAmount) * xAmount
                                            End If

                                            ' Group shares are rounded to 4 places per line, so
                                            ' their sum can differ slightly from AllDisc.
                                            DiscLevel1 = LANRERO.CRound(DiscLevel1, 4)
                                            DiscBaht = LANRERO.CRound(DiscBaht, 4)
                                            DiscPerAmt = LANRERO.CRound(DiscPerAmt, 4)

                                            Dim xTransacDetailType As New Transac.TransacDetailType

                                            ' The stored line is loaded first so that the group
                                            ' figures can be added to the values it already holds.
                                            InvoiceObj.Get_Detail(xTransacDetailType, Invoice.DocNo, xSeq, xItemCode, False)

                                            ' Values are added to what the line already holds, so
                                            ' a line in several groups accumulates all of their
                                            ' discounts and points.
                                            xTransacDetailType.AvgGroupDisc = xTransacDetailType.AvgGroupDisc + DiscLevel1
                                            xTransacDetailType.GroupDiscLevel1 = xTransacDetailType.GroupDiscLevel1 + xPromDisc.DiscLevel1
                                            xTransacDetailType.GroupDiscLevel2 = xTransacDetailType.GroupDiscLevel2 + xPromDisc.DiscLevel2
                                            xTransacDetailType.GroupDiscLevel3 = xTransacDetailType.GroupDiscLevel3 + xPromDisc.DiscLevel3
                                            xTransacDetailType.GroupDiscPerAmt = xTransacDetailType.GroupDiscPerAmt + DiscPerAmt
                                            xTransacDetailType.GroupDiscBaht = xTransacDetailType.GroupDiscBaht + DiscBaht
                                            xTransacDetailType.GroupPoint = xTransacDetailType.GroupPoint + Point
                                            ' NetAmount here is the line amount less the
                                            ' accumulated group discount only.
                                            xNetAmount = xAmount - xTransacDetailType.AvgGroupDisc


                                            xTransacDetailType.NetAmount = xNetAmount

                                            ' VAT is recomputed on this net, and it replaces
                                            ' VatAmount only when Factor6 is not 1.
                                            xVatAmount = InvoiceLogic.Calculate_Vat(xNetAmount, xVatstatus)
                                            If xVatRate.Equals(1) Then
                                                xNetAmountOfTax = xTaxBase - DiscLevel1
                                            Else
                                                xNetAmountOfTax = 0.0
                                                xTransacDetailType.VatAmount = xVatAmount
                                            End If
                                            ' FreeBy records the group promotion type and replaces
                                            ' any earlier value on the line.
                                            xTransacDetailType.FreeBy = xPromItem.PromType
                                            xTransacDetailType.NetAmountOfTax = xNetAmountOfTax
                                            xTransacDetailType.Budget.BudgetCode = xBudget.BudgetCode
                                            xTransacDetailType.Budget.AccountCode = xBudget.AccountCode
                                            xTransacDetailType.Budget.SubAccountCode = xBudget.SubAccountCode
                                            xTransacDetailType.Budget.CostCenterCode = xBudget.CostCenterCode
                                            InvoiceObj.Update_Detail_DCG(xTransacDetailType)

                                            System.Windows.Forms.Application.DoEvents()
                                        Next xxDetailRow

                                        System.Windows.Forms.Application.DoEvents()
                                    Next xxItemRow
                                End If

                                ' Free goods for the group use the same quantity basis as the step
                                ' choice.
                                If xBigUnit = 1 Then
                                    ' Free goods are added for every group whose step was found,
                                    ' whether or not the discount came out positive.
                                    Promotion_StepFree(InvoiceObj, PromotionObj, xBudget, xPromItem, xPromQty_MulFac, xPromAmount)
                                Else
                                    Promotion_StepFree(InvoiceObj, PromotionObj, xBudget, xPromItem, xPromQty, xPromAmount)
                                End If

                            End If
                        End If
                    End If
                End If
                System.Windows.Forms.Application.DoEvents()
            Next
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Promotion_Discount_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
            xResultDiscGroup = 0
        End Try
        Return xResultDiscGroup
    End Function

    ''' <summary>
    ''' Handles the free-item promotion (FRI) under Invoice.Use_DCI2_No. It follows the same
    ''' calculation and spreading as Promotion_Discount_Item, but the shares go to the FreeItem
    ''' fields through Update_Detail_DCI2.
    ''' </summary>
    Friend Shared Function Promotion_Free_Item(ByRef InvoiceObj As Invoice, ByRef PromotionObj As Promotion, ByVal DiscItem As Boolean, ByVal DiscGroup As Boolean, ByVal FreeGroup As Boolean) As Double
        Dim dsSKU, dsDetail As DataSet
        Dim xSuperSku, xItemCode As String
        Dim xSeq As Int16
        Dim xVatstatus As String
        Dim xTotalQty, xTotalQty_multiply_DiscPercent As Integer
        Dim xTotalAmount As Double
        Dim xNetAmount, xVatAmount, xDiscPercent As Double
        Dim xVatRate As Double
        Dim xTaxBase As Double = 0
        Dim xNetAmountOfTax As Double
        Dim xQty As Integer = 0
        Dim xAmount As Double = 0
        Dim xBudget As Promotion.Budget

        ' As in the DCI routine, the function name accumulates each item's AllDisc.
        Promotion_Free_Item = 0

        Try
            xBudget = New Promotion.Budget
            ' The budget is read under FRI with the DCI2 number, the pairing used throughout this
            ' routine.
            PromotionObj.Get_Budget(xBudget, "FRI", Invoice.Use_DCI2_No)

            dsDetail = New DataSet
            ' Select_for_DCI2 receives the flags for the other three promotion kinds.
            InvoiceObj.Select_for_DCI2(dsDetail, Invoice.DocNo, DiscItem, DiscGroup, FreeGroup)

            For Each dRow As DataRow In dsDetail.Tables("Detail").Rows
                xSuperSku = CV.String(dRow("SuperSKU"))
                xVatRate = CV.Double(dRow("Factor6"))
                xItemCode = CV.String(dRow("ItemCode"))

                xQty = CV.Integer(dRow("Qty"))
                xAmount = CV.Double(dRow("Amount"))
                xVatstatus = CV.String(dRow("VatStatus"))


                If xSuperSku.Equals("") Then
                    xSuperSku = xItemCode
                End If

                Dim rPromItem As New Promotion.PromotionItem
                ' The lookup uses type FRI with the DCI2 number and the super SKU or item code.
                PromotionObj.Get_PromotionItem(rPromItem, "FRI", Invoice.Use_DCI2_No, xSuperSku)

                If rPromItem.IsRecord Then
                    Dim rPromStep As New Promotion.PromotionStep
                    PromotionObj.Get_PromotionStep(rPromStep, rPromItem, xQty, xAmount)

                    If rPromStep.IsRecord Then
                        Dim xPromDisc As New PromotionDiscount
                        PromotionStep_Discount(xPromDisc, rPromItem, rPromStep, xQty, xAmount)

                        Promotion_Free_Item = Promotion_Free_Item + xPromDisc.AllDisc

                        'Update discount to invoice detail
                        Dim DiscLevel1, DiscLevel2, DiscLevel3 As Double
                        Dim ItemDiscBaht, ItemDiscPerAmt As Double

                        DiscLevel1 = 0 : DiscLevel2 = 0 : DiscLevel3 = 0
                        ItemDiscBaht = 0 : ItemDiscPerAmt = 0

                        dsSKU = New DataSet
                        ' Every detail line with this item code receives a share of the item's
                        ' discount.
                        InvoiceObj.Select_Detail(dsSKU, Invoice.DocNo, xItemCode)

                        For Each dSKU As DataRow In dsSKU.Tables("Detail").Rows
                            xSeq = CV.Integer(dSKU("Seq"))
                            xItemCode = CV.String(dSKU("ItemCode"))
                            xTotalQty = CV.Integer(dSKU("Qty"))
                            xTotalAmount = CV.Double(dSKU("AmountTotal"))

                            If rPromItem.BreakBy.ToUpper.Equals("Q") Then
                                If rPromItem.DiscFor.ToUpper.Equals("P") Then
                                    DiscLevel1 = (xPromDisc.DiscPerAmt / xAmount) * xTotalAmount
                                    ItemDiscPerAmt = (xPromDisc.DiscPerAmt / xAmount) * xTotalAmount
                                    ItemDiscBaht = 0
                                    DiscLevel1 = DiscLevel1 + ((xPromDisc.DiscBaht / xQty) * xTotalQty)
                                    ItemDiscBaht = ((xPromDisc.DiscBaht / xQty) * xTotalQty)
                                Else
                                    DiscLevel1 = (xPromDisc.DiscBaht / xQty) * xTotalQty
                                    ItemDiscBaht = (xPromDisc.DiscBaht / xQty) * xTotalQty
                                    ItemDiscPerAmt = 0
                                    DiscLevel1 = DiscLevel1 + ((xPromDisc.DiscPerAmt / xAmount) * xTotalAmount)
                                    ItemDiscPerAmt = (xPromDisc.DiscPerAmt / xAmount) * xTotalAmount
                                End If

                            Else
                                DiscLevel1 = (xPromDisc.AllDisc / xAmount) * xTotalAmount
                                ItemDiscBaht = (xPromDisc.DiscBaht / xAmount) * xTotalAmount
                                ItemDiscPerAmt = (xPromDisc.DiscPerAmt / xAmount) * xTotalAmount
                            End If

                            DiscLevel1 = LANRERO.CRound(DiscLevel1, 10)

                            ' As in the DCI routine, the stored baht and percentage shares are
                            ' recomputed by amount, whatever the break type.
                            ItemDiscBaht = (xPromDisc.DiscBaht / xAmount) * xTotalAmount
                            ItemDiscPerAmt = (xPromDisc.DiscPerAmt / xAmount) * xTotalAmount

                            xNetAmount = xTotalAmount - DiscLevel1
                            xVatAmount = InvoiceLogic.Calculate_Vat(xNetAmount, xVatstatus)
                            Dim xTransacDetailType As New Transac.TransacDetailType

                            InvoiceObj.Get_Detail(xTransacDetailType, Invoice.DocNo, xSeq, xItemCode, False)
                            ' This routine sets FreeItemDisc and does not assign ItemDisc, which
                            ' holds the DCI share.
                            xTransacDetailType.FreeItemDisc = DiscLevel1

                            xTransacDetailType.FreeDiscLevel1 = xPromDisc.DiscLevel1
                            xTransacDetailType.FreeDiscLevel2 = xPromDisc.DiscLevel2
                            xTransacDetailType.FreeDiscLevel3 = xPromDisc.DiscLevel3

                            xTransacDetailType.FreeItemDiscPerAmt = ItemDiscPerAmt
                            xTransacDetailType.FreeItemDiscBaht = ItemDiscBaht

                            ' NetAmount is overwritten with AmountTotal less the FRI share only,
                            ' which replaces any net the line already held.
                            xTransacDetailType.NetAmount = xNetAmount

                            If xVatRate.Equals(1) Then
                                xNetAmountOfTax = xTaxBase - DiscLevel1
                            Else
                                xNetAmountOfTax = 0
                                xTransacDetailType.VatAmount = xVatAmount
                            End If
                            xTransacDetailType.FreeBy = rPromItem.PromType
                            xTransacDetailType.NetAmountOfTax = xNetAmountOfTax
                            xTransacDetailType.Budget.BudgetCode = xBudget.BudgetCode
                            xTransacDetailType.Budget.AccountCode = xBudget.AccountCode
                            xTransacDetailType.Budget.SubAccountCode = xBudget.SubAccountCode
                            xTransacDetailType.Budget.CostCenterCode = xBudget.CostCenterCode

                            ' The update result goes into the class-wide flag, and the free-goods
                            ' call below overwrites it.
                            result = InvoiceObj.Update_Detail_DCI2(xTransacDetailType)

                            System.Windows.Forms.Application.DoEvents()
                        Next


                        ' Free goods use the same item totals that picked the step.
                        result = Promotion_StepFree(InvoiceObj, PromotionObj, xBudget, rPromItem, xQty, xAmount)

                    End If
                End If

                System.Windows.Forms.Application.DoEvents()
            Next
            ' Reaching this point sets the flag to True. The function returns the summed FRI
            ' discount.
            result = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Promotion_Free_Item", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
            Promotion_Free_Item = 0
        End Try
    End Function

    ''' <summary>
    ''' Handles the free-group promotion (FRG) under Invoice.Use_DCG2_No. It mirrors
    ''' Promotion_Discount_Group but writes the FreeAvgGroupDisc and FreeGroup fields through
    ''' Update_Detail_DCG2.
    ''' </summary>
    Friend Shared Function Promotion_Free_Group(ByRef InvoiceObj As Invoice, ByRef PromotionObj As Promotion, ByVal DiscItem As Boolean, ByVal DiscGroup As Boolean, ByVal FreeItem As Boolean) As Double
        Dim dsGroup, dsGroupItem, dsdetail As DataSet
        Dim xPromItem As Promotion.PromotionItem
        Dim xPromStep As Promotion.PromotionStep
        Dim xBudget As Promotion.Budget

        'Get Header
        Dim xPromCode, xSuperSku, xSku As String
        Dim xMinimumSku, xMinimumOrder As Integer
        Dim xTotalSKU, xBigUnit, xEqualPackSize As Int16
        Dim xSumQty, xQtyFree, xSumQtyMulFac, xQuantity As Integer
        Dim xSumAmt, xTotalGroupAmount As Double
        Dim xCheckOK As Boolean
        Dim xTotalGroupQty As Integer
        Dim xPromQty As Integer = 0
        Dim objProduct As New Product
        Dim xUnitOfItemType As UnitOfItem.UnitOfItemType
        Dim xResultDiscGroup As Double = 0
        Dim xcount As Integer

        Dim xPromAmount As Double = 0
        Dim xPromQty_MulFac As Integer = 0
        Dim PriceLevel As Int16
        Dim PointType As Int16

        Dim xSeq As Int16
        Dim xItemCode, xUnitCode As String
        Dim xUnitFactor, xAmount, xVatRate As Double
        Dim xNetAmountOfTax As Double = 0
        Dim xTaxBase As Double = 0

        Try
            xBudget = New Promotion.Budget
            ' The budget is read under FRG with the DCG2 number, the same pairing used for the
            ' group and item lookups below.
            PromotionObj.Get_Budget(xBudget, "FRG", Invoice.Use_DCG2_No)

            dsGroup = New DataSet
            ' Each PromGroup row is one free-group promotion code under the invoice's DCG2 number.
            PromotionObj.Select_PromotionGroup(dsGroup, "FRG", Invoice.Use_DCG2_No)

            'Loop Group
            For Each xxRow As DataRow In dsGroup.Tables("PromGroup").Rows
                xPromCode = CV.String(xxRow("PromCode"))
                xMinimumSku = CV.Integer(xxRow("MinimumSKU"))
                xBigUnit = CV.Short(xxRow("BigUnit"))
                xEqualPackSize = CV.Short(xxRow("EqualPackSize"))
                xcount = 0
                xCheckOK = False
                xPromQty_MulFac = 0
                xPromQty = 0
                xPromAmount = 0

                dsGroupItem = New DataSet
                Try

                    ' Unlike the DCG routine, the two pack-size modes here read group items
                    ' through different selections.
                    If xEqualPackSize = 1 Then
                        PromotionObj.Select_PromGroupItem_FreeGroup_SuperSKU(dsGroupItem, xPromCode, Invoice.DocNo, DiscItem, DiscGroup, FreeItem)
                    Else
                        PromotionObj.Select_PromGroupItem_ForDisc2(dsGroupItem, xPromCode, Invoice.DocNo, DiscItem, DiscGroup, FreeItem)
                    End If


                    ' Items are counted and summed by the same MinimumOrder, amount and BigUnit
                    ' rules as in the DCG routine.
                    For Each xxItemRow As DataRow In dsGroupItem.Tables("PromGroupItem").Rows


                        xTotalSKU = 0 ' จำนวน SKU ในสินค้าที่ 1 SKU
                        xSuperSku = CV.String(xxItemRow("PGISuperSKU"))
                        xMinimumOrder = CV.Integer(xxItemRow("MinimumOrder"))
                        xSumQty = CV.Integer(xxItemRow("SumOrderQty"))
                        xSumAmt = CV.Double(xxItemRow("SumAmount"))
                        If xSumQty >= xMinimumOrder Then

                            xCheckOK = True
                            If xSumAmt > 0 Then
                                xcount = xcount + 1
                                If xBigUnit = 1 Then
                                    xUnitOfItemType = New UnitOfItem.UnitOfItemType
                                    objProduct.Get_UnitOfItem_Default(xUnitOfItemType, xSuperSku)
                                    If xUnitOfItemType.IsRecord Then
                                        xSumQtyMulFac = Math.Floor(Math.Abs(xSumQty / xUnitOfItemType.UnitFactor))
                                    End If
                                    xPromQty_MulFac = xPromQty_MulFac + xSumQtyMulFac
                                End If
                                xPromQty = xPromQty + xSumQty
                                xPromAmount = xPromAmount + xSumAmt
                            End If

                        Else
                            xCheckOK = False
                        End If

                        System.Windows.Forms.Application.DoEvents()
                    Next xxItemRow

                Catch ex As Exception
                    MessageBox.Show("ERROR : " & ex.Message, "dsGroupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                If xCheckOK Then
                    If xcount >= xMinimumSku Then
                        xPromItem = New Promotion.PromotionItem
                        ' The promotion item is looked up under FRG by the group's PromCode.
                        PromotionObj.Get_PromotionItem(xPromItem, "FRG", Invoice.Use_DCG2_No, xPromCode)

                        If xPromItem.IsRecord Then
                            xPromStep = New Promotion.PromotionStep

                            If xBigUnit = 1 Then

                                PromotionObj.Get_PromotionStep(xPromStep, xPromItem, xPromQty_MulFac, xPromAmount)
                            Else

                                PromotionObj.Get_PromotionStep(xPromStep, xPromItem, xPromQty, xPromAmount)

                            End If

                            If xPromStep.IsRecord Then
                                Dim xPromDisc As New PromotionDiscount
                                If xBigUnit = 1 Then
                                    PromotionStep_Discount(xPromDisc, xPromItem, xPromStep, xPromQty_MulFac, xPromAmount)
                                    xResultDiscGroup = xResultDiscGroup + xPromDisc.AllDisc
                                Else
                                    PromotionStep_Discount(xPromDisc, xPromItem, xPromStep, xPromQty, xPromAmount)
                                    xResultDiscGroup = xResultDiscGroup + xPromDisc.AllDisc
                                End If

                                ' As in the DCG routine, this tests the running total across
                                ' groups, not the current group's own discount.
                                If xResultDiscGroup > 0 Then

                                    For Each xxItemRow As DataRow In dsGroupItem.Tables("PromGroupItem").Rows
                                        xSuperSku = CV.String(xxItemRow("PGISuperSKU"))
                                        Dim DiscLevel1 As Double
                                        Dim DiscLevel2 As Double
                                        Dim DiscLevel3 As Double
                                        Dim DiscBaht As Double
                                        Dim DiscPerAmt As Double
                                        Dim Point As Double
                                        Dim xNetAmount As Double
                                        Dim xVatAmount As Double
                                        Dim xVatstatus As String


                                        dsdetail = New DataSet
                                        ' EqualPackSize 1 selects detail lines by super SKU, and
                                        ' any other value selects them by item, as in the DCG
                                        ' routine.
                                        If xEqualPackSize = 1 Then
                                            '   Sku กลุ่ม
                                            InvoiceObj.Select_for_DCG2_supersku(dsdetail, Invoice.DocNo, xSuperSku, DiscItem, DiscGroup, FreeItem)

                                        Else
                                            '   item กลุ่ม
                                            InvoiceObj.Select_for_DCG2(dsdetail, Invoice.DocNo, xSuperSku, DiscItem, DiscGroup, FreeItem)

                                        End If
                                        For Each xxDetailRow As DataRow In dsdetail.Tables("Detail").Rows
                                            xSeq = CV.Integer(xxDetailRow("Seq"))
                                            xItemCode = CV.String(xxDetailRow("ItemCode"))
                                            xQuantity = CV.Integer(xxDetailRow("Qty"))
                                            xUnitCode = CV.String(xxDetailRow("UnitCode"))
                                            xUnitFactor = CV.Double(xxDetailRow("UnitFactor"))
                                            xAmount = CV.Double(xxDetailRow("Amount"))
                                            xVatstatus = CV.String(xxDetailRow("VatStatus"))
                                            xVatRate = CV.Double(xxDetailRow("Factor6"))


                                            If xPromItem.BreakBy.Equals("Q") Then
                                                If xPromItem.DiscFor.Equals("P") Then
                                                    DiscLevel1 = (xPromDisc.DiscPerAmt / xPromAmount) * xAmount
                                                    DiscPerAmt = (xPromDisc.DiscPerAmt / xPromAmount) * xAmount
                                                    DiscBaht = 0
                                                    If xBigUnit = 1 Then
                                                        Dim xUnitOfItem_Default As Double = objProduct.Get_Default_UnitFactor(xItemCode)

                                                        If xQuantity >= xUnitOfItem_Default Then
                                                            DiscLevel1 = DiscLevel1 + ((xPromDisc.DiscBaht / xPromQty_MulFac) * Math.Abs(xQuantity / xUnitOfItem_Default))
                                                            DiscBaht = ((xPromDisc.DiscBaht / xPromQty_MulFac) * Math.Abs(xQuantity / xUnitOfItem_Default))
                                                        Else
                                                            DiscLevel1 = DiscLevel1 + 0
                                                            DiscBaht = 0
                                                        End If
                                                    Else
                                                        DiscLevel1 = DiscLevel1 + ((xPromDisc.DiscBaht / xPromQty) * xQuantity)
                                                        DiscBaht = ((xPromDisc.DiscBaht / xPromQty) * xQuantity)
                                                    End If
                                                Else
                                                    If xBigUnit = 1 Then
                                                        Dim xUnitOfItem_Default As Double = objProduct.Get_Default_UnitFactor(xItemCode)

                                                        If xQuantity >= xUnitOfItem_Default Then
                                                            DiscLevel1 = (xPromDisc.DiscBaht / xPromQty_MulFac) * Math.Abs(xQuantity / xUnitOfItem_Default)
                                                            DiscBaht = (xPromDisc.DiscBaht / xPromQty_MulFac) * Math.Abs(xQuantity / xUnitOfItem_Default)
                                                        Else
                                                            DiscLevel1 = 0
                                                            DiscBaht = 0
                                                        End If

                                                        DiscPerAmt = 0
                                                    Else
                                                        DiscLevel1 = (xPromDisc.DiscBaht / xPromQty) * xQuantity
                                                        DiscBaht = (xPromDisc.DiscBaht / xPromQty) * xQuantity
                                                        DiscPerAmt = 0
                                                    End If
                                                    DiscLevel1 = DiscLevel1 + ((xPromDisc.DiscPerAmt / xPromAmount) * xAmount)
                                                    DiscPerAmt = (xPromDisc.DiscPerAmt / xPromAmount) * xAmount
                                                End If
                                                If xBigUnit = 1 Then
                                                    Point = (xPromDisc.Point / xPromQty_MulFac) * Math.Abs(xQuantity / xUnitFactor)
                                                Else
                                                    Point = (xPromDisc.Point / xPromQty) * xQuantity
                                                End If
                                            Else
                                                DiscLevel1 = (xPromDisc.AllDisc / xPromAmount) * xAmount
                                                DiscBaht = (xPromDisc.DiscBaht / xPromAmount) * xAmount
                                                DiscPerAmt = (xPromDisc.DiscPerAmt / xPromAmount) * xAmount
                                                Point = (xPromDisc.Point / xPromAmount) * xAmount
                                            End If

                                            DiscLevel1 = LANRERO.CRound(DiscLevel1, 4)
                                            DiscBaht = LANRERO.CRound(DiscBaht, 4)
                                            DiscPerAmt = LANRERO.CRound(DiscPerAmt, 4)

                                            Dim xTransacDetailType As New Transac.TransacDetailType

                                            InvoiceObj.Get_Detail(xTransacDetailType, Invoice.DocNo, xSeq, xItemCode, False)

                                            ' FreeAvgGroupDisc is added to rather than replaced,
                                            ' so a line in several FRG groups accumulates all of
                                            ' their shares.
                                            xTransacDetailType.FreeAvgGroupDisc = xTransacDetailType.FreeAvgGroupDisc + DiscLevel1
                                            xTransacDetailType.FreeGroupDiscLevel1 = xTransacDetailType.FreeGroupDiscLevel1 + xPromDisc.DiscLevel1
                                            xTransacDetailType.FreeGroupDiscLevel2 = xTransacDetailType.FreeGroupDiscLevel2 + xPromDisc.DiscLevel2
                                            xTransacDetailType.FreeGroupDiscLevel3 = xTransacDetailType.FreeGroupDiscLevel3 + xPromDisc.DiscLevel3
                                            xTransacDetailType.FreeGroupDiscPerAmt = xTransacDetailType.FreeGroupDiscPerAmt + DiscPerAmt
                                            xTransacDetailType.FreeGroupDiscBaht = xTransacDetailType.FreeGroupDiscBaht + DiscBaht
                                            ' GroupPoint is shared with the DCG routine, so points
                                            ' from both kinds of group promotion add up on one
                                            ' line.
                                            xTransacDetailType.GroupPoint = xTransacDetailType.GroupPoint + Point
                                            ' NetAmount here is the line amount less the
                                            ' accumulated free-group discount only.
                                            xNetAmount = xAmount - xTransacDetailType.FreeAvgGroupDisc


                                            xTransacDetailType.NetAmount = xNetAmount

                                            xVatAmount = InvoiceLogic.Calculate_Vat(xNetAmount, xVatstatus)
                                            If xVatRate.Equals(1) Then
                                                xNetAmountOfTax = xTaxBase - DiscLevel1
                                            Else
                                                xNetAmountOfTax = 0.0
                                                xTransacDetailType.VatAmount = xVatAmount
                                            End If
                                            xTransacDetailType.FreeBy = xPromItem.PromType
                                            xTransacDetailType.NetAmountOfTax = xNetAmountOfTax
                                            xTransacDetailType.Budget.BudgetCode = xBudget.BudgetCode
                                            xTransacDetailType.Budget.AccountCode = xBudget.AccountCode
                                            xTransacDetailType.Budget.SubAccountCode = xBudget.SubAccountCode
                                            xTransacDetailType.Budget.CostCenterCode = xBudget.CostCenterCode
                                            InvoiceObj.Update_Detail_DCG2(xTransacDetailType)

                                            System.Windows.Forms.Application.DoEvents()
                                        Next xxDetailRow

                                        System.Windows.Forms.Application.DoEvents()
                                    Next xxItemRow
                                End If

                                If xBigUnit = 1 Then
                                    ' Free goods use the same quantity basis as the step choice
                                    ' and run whenever a step was found.
                                    Promotion_StepFree(InvoiceObj, PromotionObj, xBudget, xPromItem, xPromQty_MulFac, xPromAmount)
                                Else
                                    Promotion_StepFree(InvoiceObj, PromotionObj, xBudget, xPromItem, xPromQty, xPromAmount)
                                End If

                            End If
                        End If
                    End If
                End If
                System.Windows.Forms.Application.DoEvents()
            Next
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Promotion_Free_Group", MessageBoxButtons.OK, MessageBoxIcon.Error)
            xResultDiscGroup = 0
        End Try
        Return xResultDiscGroup
    End Function

    ''' <summary>
    ''' Applies the customer's bill discount (Invoice.Use_BillDiscount_No) to the invoice. It picks
    ''' a tier from the invoice totals, spreads the discount over the lines, adds the tier's free
    ''' goods, and then puts any rounding remainder on the invoice. Returns the total discount
    ''' rounded to 2 places. On an error the message is shown and the amount computed so far is
    ''' returned.
    ''' </summary>
    Friend Shared Function BillDiscount_By_Customer(ByRef InvoiceObj As Invoice, ByRef PromotionObj As Promotion, ByVal TotalAfterDisc As Double) As Double
        Dim xTotalQty As Integer
        Dim xTotalAmt As Double
        Dim xDiscBaht As Double = 0
        Dim xSumDisc As Double = 0
        Dim rHeader As DiscSeqHeader.HEADER_Row
        Dim rDetail As DiscSeqHeader.DETAIL_Row
        Dim dsDetail As DataSet
        Dim xSeq As Int16
        Dim xItemCode, xVatStatus As String
        Dim xQty As Integer
        Dim xNetAmount, xVatAmount, xAmount, xVatRate As Double
        Dim xAvgCustDisc As Double

        Try
            ' These are the totals for tier choice: the quantity over the invoice's lines, and the
            ' net amount reported for customer discount.
            xTotalQty = InvoiceObj.Get_Detail_Qty(Invoice.DocNo)
            xTotalAmt = InvoiceObj.Get_Detail_NetAmount_ForCustomerDiscount(Invoice.DocNo)

            ' An invoice with zero total quantity gets no bill discount and no free goods, even
            ' for amount-based tiers.
            If xTotalQty <> 0 Then
                rHeader = New DiscSeqHeader.HEADER_Row
                ' The header comes from the customer's bill discount number on the invoice.
                PromotionObj.Get_DiscSeqHeader(rHeader, Invoice.Use_BillDiscount_No)
                ' The free steps that follow are evaluated whenever the header exists, even if no
                ' tier matched or the discount is 0.
                If rHeader.IsRecord Then
                    rDetail = New DiscSeqHeader.DETAIL_Row
                    ' Get_DiscSeqDetail picks the tier for these totals. When IsRecord is false,
                    ' the discount stays at 0.
                    PromotionObj.Get_DiscSeqDetail(rDetail, rHeader, xTotalQty, xTotalAmt)
                    If rDetail.IsRecord Then
                        ' Q with A gives a baht rate per unit, so 120 units at 0.5 is 60. A with A
                        ' is a flat amount. P is a percentage of the total amount under either
                        ' break.
                        If rHeader.BreakBy.Equals("Q") Then
                            If rHeader.DiscFor.Equals("A") Then
                                xDiscBaht = xTotalQty * rDetail.DiscAmt
                            ElseIf rHeader.DiscFor.Equals("P") Then
                                ' Example: a total of 5000 at 2 percent gives 100.
                                xDiscBaht = xTotalAmt * (rDetail.DiscPer / 100)
                            End If
                        ElseIf rHeader.BreakBy.Equals("A") Then
                            If rHeader.DiscFor.Equals("A") Then
                                ' This is a flat tier amount, the same for every total that falls
                                ' within the tier.
                                xDiscBaht = rDetail.DiscAmt
                            ElseIf rHeader.DiscFor.Equals("P") Then
                                xDiscBaht = xTotalAmt * (rDetail.DiscPer / 100)
                            End If
                        End If
                    End If

                    ' Rounding to 2 places happens before the lines are shared, so the shares aim
                    ' at the rounded figure.
                    xDiscBaht = LANRERO.CRound(xDiscBaht, 2)

                    ' Lines are touched only when the rounded discount is positive.
                    If xDiscBaht > 0 Then
                        Dim dDisc As Double = 0

                        dsDetail = New DataSet
                        ' The lines that share the discount come from
                        ' Select_Detail_ForCustomerDiscount.
                        InvoiceObj.Select_Detail_ForCustomerDiscount(dsDetail, Invoice.DocNo)

                        For Each dRow As DataRow In dsDetail.Tables("Detail").Rows
                            xSeq = CV.Integer(dRow("Seq"))
                            xItemCode = CV.String(dRow("ItemCode"))

                            xQty = CV.Integer(dRow("Qty"))
                            xAmount = CV.Double(dRow("Amount"))
                            xNetAmount = CV.Double(dRow("NetAmount"))
                            xVatStatus = CV.String(dRow("VatStatus"))
                            xVatRate = CV.Double(dRow("Factor6"))

                            ' The share follows the break type, not DiscFor: it goes by quantity
                            ' for Q and by net amount for A.
                            If rHeader.BreakBy.Equals("Q") Then
                                ' Example: 60.00 over 120 units gives a 30-unit line a share of
                                ' 15.00.
                                dDisc = (xDiscBaht / xTotalQty) * xQty
                            ElseIf rHeader.BreakBy.Equals("A") Then
                                ' Example: 100.00 on a total of 4000 gives a line with net 1000 a
                                ' share of 25.00.
                                dDisc = (xDiscBaht / xTotalAmt) * xNetAmount
                            End If

                            dDisc = LANRERO.CRound(dDisc, 2)

                            ' xSumDisc collects the rounded shares for the remainder check after
                            ' the loop.
                            xSumDisc = xSumDisc + dDisc

                            ' The reduced net feeds only the VAT computation. NetAmount on the
                            ' line is not assigned here.
                            xNetAmount = xNetAmount - dDisc
                            xVatAmount = InvoiceLogic.Calculate_Vat(xNetAmount, xVatStatus)
                            Dim xTransacDetailType As New Transac.TransacDetailType

                            InvoiceObj.Get_Detail(xTransacDetailType, Invoice.DocNo, xSeq, xItemCode, False)
                            ' AvgCustDisc is set rather than added to, and FreeBy is cleared.
                            xTransacDetailType.AvgCustDisc = dDisc
                            xTransacDetailType.FreeBy = ""

                            ' When Factor6 is 1, the VAT is left as read. Otherwise it is
                            ' recomputed on the net after this share.
                            If xVatRate.Equals(1) Then
                            Else
                                xTransacDetailType.VatAmount = xVatAmount
                            End If

                            ' Update_Detail_CustomerDiscount writes the line, and its result goes
                            ' only into the class-wide flag.
                            result = InvoiceObj.Update_Detail_CustomerDiscount(xTransacDetailType)

                            System.Windows.Forms.Application.DoEvents()
                        Next
                    End If

                    'calculate free step
                    DiscSeq_StepFreeSKU(InvoiceObj, PromotionObj, rHeader, xTotalQty, xTotalAmt)
                End If
            End If

            If xDiscBaht > 0 Then
                xSumDisc = LANRERO.CRound(xSumDisc, 2)
                ' Each line's share was rounded to 2 places, so the shares can miss the total.
                ' Example: 100.00 spread equally over three lines gives 33.33 each, which sums to
                ' 99.99, so 0.01 goes through Update_Diff_AvgCustDisc.
                If Not xDiscBaht = xSumDisc Then
                    Dim xDiff As Double = xDiscBaht - xSumDisc
                    xDiff = LANRERO.CRound(xDiff, 2)
                    If Math.Abs(xDiff) > 0 Then
                        result = InvoiceObj.Update_Diff_AvgCustDisc(Invoice.DocNo, xDiff)
                    End If

                End If
            End If


        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "BillDiscount_By_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The return value is the rounded tier discount, not the sum of the line shares.
        Return xDiscBaht
    End Function

    ''' <summary>
    ''' Adds free goods for every bill-discount step reached by the invoice totals. Each step's free
    ''' item code is handed to Promotion_StepFree_Group as a group code, tagged BLL with the DiscSeq
    ''' number, and passed with no budget and no GL account.
    ''' </summary>
    Private Shared Function DiscSeq_StepFreeSKU(ByRef InvoiceObj As Invoice, ByRef PromotionObj As Promotion, ByVal rHeader As DiscSeqHeader.HEADER_Row, ByVal xQty As Integer, ByVal xAmount As Double) As Boolean
        Dim xStep As Integer
        Dim xStepNo As Int16 = 0
        Dim dsFreeStep As DataSet
        Dim xBreakQty, xFreeQty As Integer
        Dim xBreakAmt, xFreeUnitFactor As Double
        Dim xUnitCode As String
        Dim xFreeItemCode As String
        Dim xMultiple As Int16 = 0
        Dim xPromQty As Integer = 0
        Dim xPromAmount As Double = 0
        Dim IsEnough As Boolean = False

        ' These remainders are carried from step to step and reduced by each qualifying step.
        xPromQty = xQty
        xPromAmount = xAmount

        Dim objProduct As Product

        Try
            objProduct = New Product
            Dim objStockOnVan As New StockOnVan

            dsFreeStep = New DataSet
            ' Steps come from Select_DiscSeqDetail for this header and these totals, and are
            ' processed in the order returned.
            PromotionObj.Select_DiscSeqDetail(dsFreeStep, rHeader, xQty, xAmount)

            For Each xStepRow As DataRow In dsFreeStep.Tables("DiscSeqDetail").Rows
                ' The step number is passed on to the free lines as FreeByStepNo.
                xStep = CV.Integer(xStepRow("Step"))
                xBreakQty = CV.Integer(xStepRow("BreakQty"))
                xBreakAmt = CV.Double(xStepRow("BreakAmt"))
                xFreeItemCode = CV.String(xStepRow("FreeItemCode"))
                xFreeQty = CV.Integer(xStepRow("FreeQty"))
                xUnitCode = CV.String(xStepRow("FreeUnitCode"))
                xFreeUnitFactor = CV.Double(xStepRow("FreeUnitFactor"))

                ' A step without a free item consumes nothing, so the next step still sees the
                ' full remainder.
                If Not xFreeItemCode = "" Then
                    If rHeader.BreakBy.Equals("Q") Then
                        If xPromQty >= xBreakQty Then
                            ' Only whole multiples count, and the remainder is carried on.
                            ' Example: qty 25 with BreakQty 10 gives a multiple of 2 and leaves 5.
                            ' The multiple is an Int16, so a value above 32767 ends in the error
                            ' handler.
                            xMultiple = CV.Integer(Math.Floor(Math.Abs(xPromQty / xBreakQty)))
                            xPromQty = xPromQty - (xMultiple * xBreakQty)
                            IsEnough = True
                        Else
                            IsEnough = False
                        End If
                    ElseIf rHeader.BreakBy.Equals("A") Then
                        If xPromAmount >= xBreakAmt Then
                            ' Amount breaks work the same way. Example: 2300 with BreakAmt 1000
                            ' gives a multiple of 2 and leaves 300.
                            xMultiple = CV.Integer(Math.Floor(Math.Abs(xPromAmount / xBreakAmt)))
                            xPromAmount = xPromAmount - (xMultiple * xBreakAmt)
                            IsEnough = True
                        Else
                            IsEnough = False
                        End If
                    End If

                    If IsEnough Then
                        ' xFreeQty is reloaded from the row at each step, so the multiplication
                        ' does not compound across steps.
                        xFreeQty = xFreeQty * xMultiple

                        Dim xDiscseq As New Promotion.PromotionItem
                        ' The BLL type and the DiscSeq number fill PromType and PromNo, so the
                        ' free lines point back to this bill discount.
                        xDiscseq.PromType = "BLL"
                        xDiscseq.PromNo = rHeader.DiscSeq
                        xDiscseq.PromCode = ""
                        ' The unit code and factor are passed along, but the group routine writes
                        ' the line in the item's factor-1 unit, so xFreeQty counts smallest units.
                        Promotion_StepFree_Group(InvoiceObj, PromotionObj, Nothing, xDiscseq, xStep, xFreeItemCode, xFreeQty, xUnitCode, xFreeUnitFactor, "")
                    End If
                End If

                System.Windows.Forms.Application.DoEvents()
            Next xStepRow
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "DiscSeq_StepFreeSKU", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This returns the class-wide flag as the group routine last left it, or False after an
        ' error.
        Return result
    End Function

    ''' <summary>
    ''' Computes the bill discount for the given totals without touching the invoice, by the same
    ''' rules as BillDiscount_By_Customer. Returns 0 when the quantity is 0 or no header or tier
    ''' matches.
    ''' </summary>
    Friend Shared Function BillDiscount(ByRef PromotionObj As Promotion, ByVal xSumQty As Integer, ByVal xSumAmount As Double) As Double
        Dim xDiscBaht As Double = 0

        Try
            ' A zero quantity returns 0 before any header lookup.
            If xSumQty <> 0 Then
                Dim rHeader As New DiscSeqHeader.HEADER_Row
                PromotionObj.Get_DiscSeqHeader(rHeader, Invoice.Use_BillDiscount_No)
                If rHeader.IsRecord Then
                    Dim rDetail As New DiscSeqHeader.DETAIL_Row
                    PromotionObj.Get_DiscSeqDetail(rDetail, rHeader, xSumQty, xSumAmount)
                    If rDetail.IsRecord Then
                        If rHeader.BreakBy.Equals("Q") Then
                            If rHeader.DiscFor.Equals("A") Then
                                ' Example: 40 units at 1.25 per unit give 50.
                                xDiscBaht = xSumQty * rDetail.DiscAmt
                            ElseIf rHeader.DiscFor.Equals("P") Then
                                xDiscBaht = xSumAmount * (rDetail.DiscPer / 100)
                            End If
                        ElseIf rHeader.BreakBy.Equals("A") Then
                            If rHeader.DiscFor.Equals("A") Then
                                xDiscBaht = rDetail.DiscAmt
                            ElseIf rHeader.DiscFor.Equals("P") Then
                                xDiscBaht = xSumAmount * (rDetail.DiscPer / 100)
                            End If
                        End If
                    End If

                    ' Rounding matches BillDiscount_By_Customer, so both report the same figure
                    ' for equal totals.
                    xDiscBaht = LANRERO.CRound(xDiscBaht, 2)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "BillDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return xDiscBaht
    End Function

    ''' <summary>
    ''' Picks the promotion of a given type that applies to a customer. For GPL, BLL and the
    ''' promotion types, the first header whose customer list includes the customer wins, in the
    ''' order the headers are returned, and "" means none. For CBS every matching combo set is
    ''' collected.
    ''' </summary>
    Friend Shared Function Set_Promotion(ByRef PromotionObj As Promotion, ByVal _promtype As String, ByVal _custno As String) As String
        Dim _promno As String = ""
        Dim dset As New DataSet


        Try
            If _promtype.Equals("GPL") Then
                ' Price lists are checked by PriceListNo.
                PromotionObj.Select_PriceList(dset)
                Dim xPromNo As String = ""
                For Each row As DataRow In dset.Tables("Header").Rows
                    xPromNo = CV.String(row("PriceListNo"))

                    ' Exist_Customer decides whether this customer belongs to this type and header
                    ' number.
                    If PromotionObj.Exist_Customer(PromotionObj, _promtype, xPromNo, _custno) Then
                        _promno = xPromNo
                        Exit For
                    Else
                        _promno = ""
                    End If

                    System.Windows.Forms.Application.DoEvents()
                Next
            ElseIf _promtype.Equals("BLL") Then
                ' Bill discount headers are checked by DiscSeq.
                PromotionObj.Select_BillDiscount(dset)
                Dim xPromNo As String = ""
                For Each row As DataRow In dset.Tables("Header").Rows
                    xPromNo = CV.String(row("DiscSeq"))

                    If PromotionObj.Exist_Customer(PromotionObj, _promtype, xPromNo, _custno) Then
                        _promno = xPromNo
                        Exit For
                    Else
                        _promno = ""
                    End If

                    System.Windows.Forms.Application.DoEvents()
                Next
            ElseIf _promtype.Equals("CBS") Then
                ' Combo sets are checked by CSetNo, and this loop does not stop at the first
                ' match.
                PromotionObj.Select_ComboSet_Header(dset)
                Dim xPromNo As String = ""
                For Each row As DataRow In dset.Tables("Header").Rows
                    xPromNo = CV.String(row("CSetNo"))

                    If PromotionObj.Exist_Customer(PromotionObj, _promtype, xPromNo, _custno) Then
                        ' Each set number goes through mFunction.CSQ, and the numbers are joined
                        ' with commas; the trailing comma is removed below. Example: three matches
                        ' give a list with two commas.
                        _promno = _promno & mFunction.CSQ(xPromNo) & ","
                    End If

                    System.Windows.Forms.Application.DoEvents()
                Next
                If _promno.EndsWith(",") Then
                    ' An empty list stays empty, because it has no trailing comma to remove.
                    _promno = _promno.Substring(0, _promno.Length - 1)
                End If
            Else
                ' Any other type is passed to Select_Promotion_Header and checked by PromNo.
                PromotionObj.Select_Promotion_Header(dset, _promtype)
                Dim xPromNo As String = ""
                For Each row As DataRow In dset.Tables("Header").Rows
                    xPromNo = CV.String(row("PromNo"))

                    If PromotionObj.Exist_Customer(PromotionObj, _promtype, xPromNo, _custno) Then
                        _promno = xPromNo
                        Exit For
                    Else
                        _promno = ""
                    End If

                    System.Windows.Forms.Application.DoEvents()
                Next
            End If
        Catch ex As Exception
            ' Any error returns "", the same as no match.
            _promno = ""
            MessageBox.Show("ERROR : " & ex.Message, "Set_Promotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _promno

    End Function


End Class
