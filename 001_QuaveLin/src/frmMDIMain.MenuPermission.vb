Partial Class frmMDIMain
    Inherits System.Windows.Forms.Form


#Region "Set_Group_Permission"
    ''' <summary>
    ''' Applies menu access for the signed-in user. The support administrator gets only the
    ''' administration menus switched on, and no permission rows are read for that user. Everyone
    ''' else has those menus hidden and then gets one state change per permission row of the group
    ''' in _GroupID. Any menu item that no row names keeps whatever state it already had.
    ''' </summary>
    Private Sub Set_Group_Permission()
        ' The GroupPermission object and the DataSet are both created here, before the Try. An
        ' exception thrown while either is built leaves the method unhandled: no message box
        ' appears and the Finally that resets the cursor does not run. Only the non-administrator
        ' branch ever uses these two objects.
        Dim objGroup As New GroupPermission
        ' The DataSet starts empty and Select_GroupPermission fills it. The loop looks up only the
        ' table named "GroupPermission", so any other table in the set is ignored. A set without
        ' that name ends the method in the Catch before any row is applied.
        Dim ds As New DataSet
        ' The Try spans the choice of branch, the data fetch and the whole loop. Nothing in this
        ' method changes Cursor.Current, so the Finally resets whatever cursor was in effect when
        ' the method ended.
        Try
            ' The ID is lower-cased before the compare, so any casing of this account name takes
            ' the administrator path. If UserID is Nothing, ToLower throws, and the Catch below
            ' reports it, so neither branch runs.
            If Login_Account.UserID.ToLower = "melvero" Then
                ' Only the administration items are touched on this path. Every other menu item
                ' keeps its current Visible and Enabled values, because no permission rows are
                ' loaded for this user.
                menuSuportMelveRo.Visible = True
                ' tssMelveRo and menuSuportMelveRo get only Visible, so their Enabled value stays
                ' whatever it already was. menuMelveRo and menuLANREROSystemConfig get both
                ' properties, so their earlier state no longer matters on this path.
                tssMelveRo.Visible = True
                menuMelveRo.Enabled = True
                ' If this method has already run on this form for another account, any items that
                ' group's rows hid or disabled stay that way here, because this branch resets
                ' nothing outside these six properties.
                menuMelveRo.Visible = True
                menuLANREROSystemConfig.Enabled = True
                ' The If ends after this line, so on this path Select_GroupPermission is never
                ' called and _GroupID is never read.
                menuLANREROSystemConfig.Visible = True


            Else
                ' The administration items are hidden before the permission rows are read. If
                ' fetching or looping fails later, these items still stay hidden for a
                ' non-administrator.
                menuSuportMelveRo.Visible = False
                ' No Case in the loop below names any of these members, so within this method no
                ' permission row can show or enable them again for a non-administrator.
                tssMelveRo.Visible = False
                menuMelveRo.Enabled = False
                ' Both Enabled and Visible are cleared for menuMelveRo and
                ' menuLANREROSystemConfig. This mirrors the administrator branch, which sets the
                ' same pairs to True, so each call leaves these items in a state fixed by the
                ' account alone.
                menuMelveRo.Visible = False
                menuLANREROSystemConfig.Enabled = False
                menuLANREROSystemConfig.Visible = False

                ' DataTableCollection returns Nothing for a table name it does not hold. Reading
                ' Rows on that result throws, and the Catch below handles it. In that case only
                ' the hiding above has taken effect. A table with no rows leaves every other menu
                ' item unchanged.
                objGroup.Select_GroupPermission(ds, _GroupID)
                'ชื่อ Table ต้องตรงกัน อ่านต้องตรงกับ ใน Stored Procedure
                For Each dr As DataRow In ds.Tables("GroupPermission").Rows
                    ' The three values are read per row. Rows are applied in result-set order, so
                    ' if the same MenuID appears twice, the later row decides the item's state.
                    Dim MenuID As String = CV.String(dr("MenuID"))
                    ' Viewed and Visible are Shorts assigned to Boolean properties, so VB converts
                    ' them implicitly: 0 becomes False and any non-zero value becomes True. Viewed
                    ' drives Enabled and Visible drives Visible. An item can therefore be shown
                    ' but greyed out, for example with Viewed = 0 and Visible = 1.
                    Dim Viewed As Short = CV.Bit(dr("Viewed"))
                    ' Because this local is named Visible, it shadows the form's own Visible
                    ' property for the rest of the loop body. Every bare Visible on the right of
                    ' an assignment below reads this Short, while the qualified menuX.Visible
                    ' targets are still the menu items' properties.
                    Dim Visible As Short = CV.Bit(dr("Visible"))
                    ' The ID is upper-cased, so a row with "1a" matches Case "1A". Worked example:
                    ' MenuID "1a", Viewed 0, Visible 1 leaves childmenuCustomer visible but
                    ' disabled. An ID with no matching Case is skipped silently and changes
                    ' nothing.
                    Select Case MenuID.ToUpper
                        ' Each ID is compared as a whole string. A row for "17" sets only
                        ' childmenuProduct and never reaches "171" to "176", so each child needs
                        ' its own row. In Windows Forms, a hidden or disabled parent item still
                        ' keeps its children out of reach, whatever their own rows say.
                        Case "11" : menuCompany.Enabled = Viewed : menuCompany.Visible = Visible
                        ' Each Case line makes two separate assignments joined by colons, Enabled
                        ' first and then Visible, so a matching row always sets both properties of
                        ' its item and never just one. No Case targets MainMenuMasterData itself,
                        ' so that top-level header is never changed by a row.
                        Case "12" : menuCompanyAccount.Enabled = Viewed : menuCompanyAccount.Visible = Visible
                        Case "13" : menuBranch.Enabled = Viewed : menuBranch.Visible = Visible
                        Case "14" : menuWarehouse.Enabled = Viewed : menuWarehouse.Visible = Visible
                        Case "15" : menuVan.Enabled = Viewed : menuVan.Visible = Visible
                        Case "16" : menuSupplier.Enabled = Viewed : menuSupplier.Visible = Visible
                        ' The ID only selects which item a row affects and says nothing about
                        ' where the item sits. For example, menuSuperSKU and menuProductGroup are
                        ' translated next to menuSupplier in Set_Language_MenuMasterData, yet here
                        ' they take "175" and "176" after "17".
                        Case "17" : childmenuProduct.Enabled = Viewed : childmenuProduct.Visible = Visible
                        Case "171" : menuClass.Enabled = Viewed : menuClass.Visible = Visible
                        Case "172" : menuCategory.Enabled = Viewed : menuCategory.Visible = Visible
                        Case "173" : menuUnit.Enabled = Viewed : menuUnit.Visible = Visible
                        ' Here menuItem is the form's field for the item entry. In Set_MenuText a
                        ' parameter with the same name hides that field, but this method has no
                        ' such parameter, so the name refers to the menu item directly.
                        Case "174" : menuItem.Enabled = Viewed : menuItem.Visible = Visible
                        Case "175" : menuSuperSKU.Enabled = Viewed : menuSuperSKU.Visible = Visible
                        Case "176" : menuProductGroup.Enabled = Viewed : menuProductGroup.Visible = Visible
                        Case "18" : childmenuEmployee.Enabled = Viewed : childmenuEmployee.Visible = Visible
                        Case "181" : menuPosition.Enabled = Viewed : menuPosition.Visible = Visible
                        Case "182" : menuEmployee.Enabled = Viewed : menuEmployee.Visible = Visible
                        ' menuSales is the third child ID under "18", following menuPosition
                        ' ("181") and menuEmployee ("182").
                        Case "183" : menuSales.Enabled = Viewed : menuSales.Visible = Visible
                        ' "19" is the last digit in the second place of this group. The next
                        ' sibling is "1A", not "110", so sibling IDs keep the same length.
                        Case "19" : menuAttribute.Enabled = Viewed : menuAttribute.Visible = Visible
                        ' After "9", IDs continue with letters ("1A", "1B", and so on). These
                        ' cases match only because of the ToUpper above.
                        Case "1A" : childmenuCustomer.Enabled = Viewed : childmenuCustomer.Visible = Visible
                        ' The customer children run from "1A1" to "1A7". Each is a separate
                        ' string, so a row for "1A" alone grants nothing to menuShopType or its
                        ' siblings.
                        Case "1A1" : menuShopType.Enabled = Viewed : menuShopType.Visible = Visible
                        Case "1A2" : menuRegion.Enabled = Viewed : menuRegion.Visible = Visible
                        Case "1A3" : menuArea.Enabled = Viewed : menuArea.Visible = Visible
                        Case "1A4" : menuProvince.Enabled = Viewed : menuProvince.Visible = Visible
                        Case "1A5" : menuAmphur.Enabled = Viewed : menuAmphur.Visible = Visible
                        Case "1A6" : menuTripGroup.Enabled = Viewed : menuTripGroup.Visible = Visible
                        Case "1A7" : menuCustomer.Enabled = Viewed : menuCustomer.Visible = Visible
                        ' "1B" has no three-character children in this Select Case, so the row for
                        ' menuRefundType alone decides its state.
                        Case "1B" : menuRefundType.Enabled = Viewed : menuRefundType.Visible = Visible
                        ' childmenuReason ("1C") is a submenu header with exactly two child IDs
                        ' here, "1C1" and "1C2".
                        Case "1C" : childmenuReason.Enabled = Viewed : childmenuReason.Visible = Visible
                        Case "1C1" : menuToNonVisit.Enabled = Viewed : menuToNonVisit.Visible = Visible
                        Case "1C2" : menuMustSellProduct.Enabled = Viewed : menuMustSellProduct.Visible = Visible
                        Case "1D" : menuBank.Enabled = Viewed : menuBank.Visible = Visible
                        Case "1E" : menuActivity.Enabled = Viewed : menuActivity.Visible = Visible
                        Case "1F" : menuCoupon.Enabled = Viewed : menuCoupon.Visible = Visible
                        Case "1G" : menuExpense.Enabled = Viewed : menuExpense.Visible = Visible
                        Case "1H" : menuRange.Enabled = Viewed : menuRange.Visible = Visible
                        Case "1I" : menuSurvey.Enabled = Viewed : menuSurvey.Visible = Visible
                        Case "1J" : menuIssue.Enabled = Viewed : menuIssue.Visible = Visible
                        ' menu1KTransport has no matching call in Set_Language_MenuMasterData. Its
                        ' caption is not translated there, but its permission is still applied
                        ' here.
                        Case "1K" : menu1KTransport.Enabled = Viewed : menu1KTransport.Visible = Visible
                        ' IDs beginning with "2" cover exactly the items that
                        ' Set_Language_MenuOperationSetting translates, from menuTripSchedule
                        ' through menuViewAccumulate. As with the "1" group, no Case targets the
                        ' top-level MainMenuSetting, so rows never hide or disable that header.
                        Case "21" : menuTripSchedule.Enabled = Viewed : menuTripSchedule.Visible = Visible
                        Case "22" : menuGroupPriceList.Enabled = Viewed : menuGroupPriceList.Visible = Visible
                        Case "23" : menuSalesTarget.Enabled = Viewed : menuSalesTarget.Visible = Visible
                        ' The broadcast header "24" has two children, "241" and "242". Both need
                        ' their own rows, even when the header row is visible and enabled.
                        Case "24" : childmenuBroadCast.Enabled = Viewed : childmenuBroadCast.Visible = Visible
                        Case "241" : menuCreateMessage.Enabled = Viewed : menuCreateMessage.Visible = Visible
                        Case "242" : menuClearMessage.Enabled = Viewed : menuClearMessage.Visible = Visible
                        Case "25" : childmenuPromotion.Enabled = Viewed : childmenuPromotion.Visible = Visible
                        Case "251" : menuBudget.Enabled = Viewed : menuBudget.Visible = Visible
                        Case "252" : menuGroupOfPromotion.Enabled = Viewed : menuGroupOfPromotion.Visible = Visible
                        Case "253" : menuDiscountByItem.Enabled = Viewed : menuDiscountByItem.Visible = Visible
                        Case "254" : menuFreeByItem.Enabled = Viewed : menuFreeByItem.Visible = Visible
                        Case "255" : menuDiscountByGroup.Enabled = Viewed : menuDiscountByGroup.Visible = Visible
                        Case "256" : menuFreeByGroup.Enabled = Viewed : menuFreeByGroup.Visible = Visible
                        Case "257" : menuDirectShipByItem.Enabled = Viewed : menuDirectShipByItem.Visible = Visible
                        Case "258" : menuDirectShipByGroup.Enabled = Viewed : menuDirectShipByGroup.Visible = Visible
                        ' "259" is the last single-digit child of "25". The promotion header uses
                        ' every digit from "251" to "259".
                        Case "259" : menuPromotionPriceList.Enabled = Viewed : menuPromotionPriceList.Visible = Visible
                        ' "26" has four children, "261" to "264". The items that follow it in the
                        ' translation order, menuDiscountSetting to menuViewAccumulate, take their
                        ' own two-character IDs "27" to "2A" instead of children of "26".
                        Case "26" : childmenuAccumulatePromotion.Enabled = Viewed : childmenuAccumulatePromotion.Visible = Visible
                        Case "261" : menuPurchaseByItem.Enabled = Viewed : menuPurchaseByItem.Visible = Visible
                        Case "262" : menuPurchaseByGroup.Enabled = Viewed : menuPurchaseByGroup.Visible = Visible
                        Case "263" : menuPointByItem.Enabled = Viewed : menuPointByItem.Visible = Visible
                        Case "264" : menuPointByGroup.Enabled = Viewed : menuPointByGroup.Visible = Visible
                        Case "27" : menuDiscountSetting.Enabled = Viewed : menuDiscountSetting.Visible = Visible
                        Case "28" : menuFreeSpecialTarget.Enabled = Viewed : menuFreeSpecialTarget.Visible = Visible
                        Case "29" : menuRewardProm.Enabled = Viewed : menuRewardProm.Visible = Visible
                        Case "2A" : menuViewAccumulate.Enabled = Viewed : menuViewAccumulate.Visible = Visible

                        ' The "3" group is flat: IDs "31" to "36" each map to one entry, and none
                        ' of them has three-character children.
                        Case "31" : menuMaintainOutstandingInvoice.Enabled = Viewed : menuMaintainOutstandingInvoice.Visible = Visible
                        Case "32" : menuCreateFromOrderBooking.Enabled = Viewed : menuCreateFromOrderBooking.Visible = Visible
                        Case "33" : menuCreateCN.Enabled = Viewed : menuCreateCN.Visible = Visible
                        Case "34" : menuCreatePurchaseOrder.Enabled = Viewed : menuCreatePurchaseOrder.Visible = Visible
                        Case "35" : menuCreateInvoice.Enabled = Viewed : menuCreateInvoice.Visible = Visible
                        Case "36" : menuMaintainTransport.Enabled = Viewed : menuMaintainTransport.Visible = Visible
                        ' The "4" group runs "41" to "48". All of these are flat entries with no
                        ' header among them, so each row stands alone.
                        Case "41" : menuReceivedFromSupplier.Enabled = Viewed : menuReceivedFromSupplier.Visible = Visible
                        Case "42" : menuReturnToSupplier.Enabled = Viewed : menuReturnToSupplier.Visible = Visible
                        Case "43" : menuTransferToVan.Enabled = Viewed : menuTransferToVan.Visible = Visible
                        Case "44" : menuTransferBetweenVan.Enabled = Viewed : menuTransferBetweenVan.Visible = Visible
                        Case "45" : menuReturnFromVan.Enabled = Viewed : menuReturnFromVan.Visible = Visible
                        Case "46" : menuAdjustStock.Enabled = Viewed : menuAdjustStock.Visible = Visible
                        Case "47" : menuStockAdjustWarehouse.Enabled = Viewed : menuStockAdjustWarehouse.Visible = Visible
                        Case "48" : menuStockWarehouse.Enabled = Viewed : menuStockWarehouse.Visible = Visible
                        ' The "5" group, "51" to "58", is flat in the same way. One row per item
                        ' decides both its Enabled and Visible values.
                        Case "51" : menuViewPDATrans.Enabled = Viewed : menuViewPDATrans.Visible = Visible
                        Case "52" : menuViewPriceRequest.Enabled = Viewed : menuViewPriceRequest.Visible = Visible
                        Case "53" : menuViewSalesMessage.Enabled = Viewed : menuViewSalesMessage.Visible = Visible
                        Case "54" : menuUpdateCustomerGPS.Enabled = Viewed : menuUpdateCustomerGPS.Visible = Visible
                        Case "55" : menuUpdateCountStockOnVan.Enabled = Viewed : menuUpdateCountStockOnVan.Visible = Visible
                        Case "56" : menuSyncInfo.Enabled = Viewed : menuSyncInfo.Visible = Visible
                        Case "57" : menuViewPhoto.Enabled = Viewed : menuViewPhoto.Visible = Visible
                        Case "58" : menuGPSApproved.Enabled = Viewed : menuGPSApproved.Visible = Visible
                        ' "61" is the only ID beginning with "6", so a single row decides
                        ' menuGenerate.
                        Case "61" : menuGenerate.Enabled = Viewed : menuGenerate.Visible = Visible
                        ' The "7" report group goes deepest. It has two-character headers such as
                        ' "71", three-character entries under them and, under "76", four-character
                        ' entries. Each level is matched by its own exact string.
                        Case "71" : childmenuMasterReport.Enabled = Viewed : childmenuMasterReport.Visible = Visible
                        Case "711" : menuProductReport.Enabled = Viewed : menuProductReport.Visible = Visible
                        Case "712" : menuCustomerReport.Enabled = Viewed : menuCustomerReport.Visible = Visible
                        Case "72" : childmenuSalesReport.Enabled = Viewed : childmenuSalesReport.Visible = Visible
                        ' The children of "72" run "721" to "729" and then go on with letters.
                        ' Because IDs are plain strings, a letter simply extends the sequence once
                        ' the digits are used up.
                        Case "721" : menuSummarySalesByDateSalesNo.Enabled = Viewed : menuSummarySalesByDateSalesNo.Visible = Visible

                        Case "722" : menuSummarySalesByClassCategory.Enabled = Viewed : menuSummarySalesByClassCategory.Visible = Visible

                        Case "723" : menuSummarySalesByCategoryItem.Enabled = Viewed : menuSummarySalesByCategoryItem.Visible = Visible

                        Case "724" : menuSalesBySalesNoDateCust.Enabled = Viewed : menuSalesBySalesNoDateCust.Visible = Visible

                        Case "725" : menuSummarySalesRptBySalesmanCustomerItem.Enabled = Viewed : menuSummarySalesRptBySalesmanCustomerItem.Visible = Visible
                        Case "726" : menuSalesRptSalesmanDateSalesOrder.Enabled = Viewed : menuSalesRptSalesmanDateSalesOrder.Visible = Visible
                        Case "727" : menuSummarySalesReportByDateSalesmanCategoryItem.Enabled = Viewed : menuSummarySalesReportByDateSalesmanCategoryItem.Visible = Visible

                        Case "728" : menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem.Enabled = Viewed : menuSalesOrderDocumentCashChequeCustomerToolStripMenuItem.Visible = Visible
                        Case "729" : menuSalesOrderDocumentCreditCustomerToolStripMenuItem.Enabled = Viewed : menuSalesOrderDocumentCreditCustomerToolStripMenuItem.Visible = Visible
                        Case "72A" : menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem.Enabled = Viewed : menuSalesOrderDocumentlOrderBookingCustomerToolStripMenuItem.Visible = Visible

                        Case "72B" : menuSalesReportBySalesmanShopTypeToolStripMenuItem.Enabled = Viewed : menuSalesReportBySalesmanShopTypeToolStripMenuItem.Visible = Visible

                        Case "72C" : menuDaysSalesOfInventoryDSIToolStripMenuItem.Enabled = Viewed : menuDaysSalesOfInventoryDSIToolStripMenuItem.Visible = Visible

                        Case "72D" : menuNumberOfInvoiceReportByShopTypeToolStripMenuItem.Enabled = Viewed : menuNumberOfInvoiceReportByShopTypeToolStripMenuItem.Visible = Visible


                        Case "72E" : menuMonthToDateSalesReportByBranchItemToolStripMenuItem.Enabled = Viewed : menuMonthToDateSalesReportByBranchItemToolStripMenuItem.Visible = Visible


                        Case "72F" : menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem.Enabled = Viewed : menuSalesStockOnVanReportByVanSalesOrderItemToolStripMenuItem.Visible = Visible


                        Case "72G" : menuTaxReportToolStripMenuItem.Enabled = Viewed : menuTaxReportToolStripMenuItem.Visible = Visible

                        ' From menuReport72H on, the field names carry the same code as their Case
                        ' strings.
                        Case "72H" : menuReport72H.Enabled = Viewed : menuReport72H.Visible = Visible

                        Case "72I" : menuReport72I.Enabled = Viewed : menuReport72I.Visible = Visible

                        Case "72J" : menuReport72J.Enabled = Viewed : menuReport72J.Visible = Visible

                        Case "72K" : menuReport72K.Enabled = Viewed : menuReport72K.Visible = Visible

                        Case "72L" : menuReport72L.Enabled = Viewed : menuReport72L.Visible = Visible

                        Case "72M" : menuReport72M.Enabled = Viewed : menuReport72M.Visible = Visible

                        Case "72N" : menuReport72M.Enabled = Viewed : menuReport72M.Visible = Visible

                            'ใส่รายงาน 73 การคืนสินค้ากับบิลขาย
                        Case "73" : parentGoodsReturnedReport73.Enabled = Viewed : parentGoodsReturnedReport73.Visible = Visible
                        ' Header "73" (parentGoodsReturnedReport73) has six children, "731" to
                        ' "736". Each needs its own row.
                        Case "731" : menGoodsReturnedDocumentCashChequeCustomer.Enabled = Viewed : menGoodsReturnedDocumentCashChequeCustomer.Visible = Visible
                        Case "732" : menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem.Enabled = Viewed : menuGoodsReturnedDocumentCreditCustomerToolStripMenuItem.Visible = Visible
                        Case "733" : menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem.Enabled = Viewed : menuGoodsReturnedDocumentOrderBookingCustomerToolStripMenuItem.Visible = Visible
                        Case "734" : menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem.Enabled = Viewed : menuSummaryGoodsReturnedReportByDateSalesmanToolStripMenuItem.Visible = Visible
                        Case "735" : menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem.Enabled = Viewed : menuSummaryGoodsReturnedReportByDateItemToolStripMenuItem.Visible = Visible
                        Case "736" : menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem.Enabled = Viewed : menuSummaryGoodsReturnedReportByDateCustomerItemToolStripMenuItem.Visible = Visible


                            'รายงาน Case & Bottle
                        Case "74" : parentCaseAndBottleReport74.Enabled = Viewed : parentCaseAndBottleReport74.Visible = Visible
                        ' Header "74" (parentCaseAndBottleReport74) has four children, "741" to
                        ' "744".
                        Case "741" : menuSummaryCaseInsuranceReportByDateSaleman.Enabled = Viewed : menuSummaryCaseInsuranceReportByDateSaleman.Visible = Visible
                        Case "742" : menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer.Enabled = Viewed : menuSummaryCaseInsuranceReportByCustomerSalesOrderCreditCustomer.Visible = Visible
                        Case "743" : menuSummaryCaseReturnedReportByDateSalesman.Enabled = Viewed : menuSummaryCaseReturnedReportByDateSalesman.Visible = Visible
                        Case "744" : menuSummaryBottleBuyBackReportByDateSalesman.Enabled = Viewed : menuSummaryBottleBuyBackReportByDateSalesman.Visible = Visible

                            'Collection
                        Case "75" : childmenuCollectionReport.Enabled = Viewed : childmenuCollectionReport.Visible = Visible
                        ' Header "75" (childmenuCollectionReport) has six children, "751" to
                        ' "756".
                        Case "751" : menuDailyCollectionBySales.Enabled = Viewed : menuDailyCollectionBySales.Visible = Visible
                        Case "752" : menuCollectionBySalesNoInvoice.Enabled = Viewed : menuCollectionBySalesNoInvoice.Visible = Visible
                        Case "753" : menuSummaryCollectionBySalesNo.Enabled = Viewed : menuSummaryCollectionBySalesNo.Visible = Visible
                        Case "754" : menuCollectionBySalesNoCust.Enabled = Viewed : menuCollectionBySalesNoCust.Visible = Visible
                        Case "755" : menuChequeCollectionBySalesNo.Enabled = Viewed : menuChequeCollectionBySalesNo.Visible = Visible
                        Case "756" : menuOutstandingReportByTripGroupCustomerInvoice.Enabled = Viewed : menuOutstandingReportByTripGroupCustomerInvoice.Visible = Visible

                            'STOCK REPORT
                        Case "76" : childmenuStockReport.Enabled = Viewed : childmenuStockReport.Visible = Visible
                        ' menuVan1 is a different field from menuVan, which "15" sets. Granting or
                        ' hiding one has no effect on the other. The same holds for menuWarehouse1
                        ' and menuBranch1 below.
                        Case "761" : menuVan1.Enabled = Viewed : menuVan1.Visible = Visible
                        ' Four-character IDs go one level deeper and are matched exactly like the
                        ' shorter ones. "7611" is independent of "761" and "76".
                        Case "7611" : menuStockLoadedToVan.Enabled = Viewed : menuStockLoadedToVan.Visible = Visible
                        ' "7611" to "7619" use all nine digits under "761". Like every other Case,
                        ' each is matched only as a whole string.
                        Case "7612" : menuStockReturnFromVan.Enabled = Viewed : menuStockReturnFromVan.Visible = Visible
                        Case "7613" : menuStockAdjustForVan.Enabled = Viewed : menuStockAdjustForVan.Visible = Visible
                        Case "7614" : menuStockBalanceByVanItem.Enabled = Viewed : menuStockBalanceByVanItem.Visible = Visible
                        Case "7615" : menuSummaryStockBalanceByItem.Enabled = Viewed : menuSummaryStockBalanceByItem.Visible = Visible
                        Case "7616" : menuStockCardByVanItem.Enabled = Viewed : menuStockCardByVanItem.Visible = Visible
                        Case "7617" : menuStockMovementByVanItem.Enabled = Viewed : menuStockMovementByVanItem.Visible = Visible
                        Case "7618" : menuStockDiscrepancyByVan.Enabled = Viewed : menuStockDiscrepancyByVan.Visible = Visible
                        Case "7619" : menuAdjustStockByCount.Enabled = Viewed : menuAdjustStockByCount.Visible = Visible

                        ' menuWarehouse1 ("762") heads seven children, "7621" to "7627". It is
                        ' separate from menuWarehouse, which "14" sets.
                        Case "762" : menuWarehouse1.Enabled = Viewed : menuWarehouse1.Visible = Visible
                        Case "7621" : menuGoodsReceivedFromSupplierReport_Warehouse.Enabled = Viewed : menuGoodsReceivedFromSupplierReport_Warehouse.Visible = Visible
                        Case "7622" : menuGoodsReturntoSupplierReport_Warehouse.Enabled = Viewed : menuGoodsReturntoSupplierReport_Warehouse.Visible = Visible
                        Case "7623" : menuStockInWarehouseAdjustmentManualReport_Warehouse.Enabled = Viewed : menuStockInWarehouseAdjustmentManualReport_Warehouse.Visible = Visible
                        Case "7624" : menuStockBalanceWarehouseReportByWarehouse_Warehouse.Enabled = Viewed : menuStockBalanceWarehouseReportByWarehouse_Warehouse.Visible = Visible
                        Case "7625" : menuSummaryStockBalanceWarehouseReport_Warehouse.Enabled = Viewed : menuSummaryStockBalanceWarehouseReport_Warehouse.Visible = Visible
                        Case "7626" : menuStockCardWarehouseReport_Warehouse.Enabled = Viewed : menuStockCardWarehouseReport_Warehouse.Visible = Visible
                        Case "7627" : menuStockMovementWarehouseReport_Warehouse.Enabled = Viewed : menuStockMovementWarehouseReport_Warehouse.Visible = Visible


                        ' menuBranch1 ("763") heads two children, "7631" and "7632". It is
                        ' separate from menuBranch, which "13" sets.
                        Case "763" : menuBranch1.Enabled = Viewed : menuBranch1.Visible = Visible
                        Case "7631" : menuStockBalanceBranchReportByBranch.Enabled = Viewed : menuStockBalanceBranchReportByBranch.Visible = Visible
                        Case "7632" : menuSummaryStockBalanceBranchReport.Enabled = Viewed : menuSummaryStockBalanceBranchReport.Visible = Visible
                        ' "77" returns to a two-character ID after the "76" subtree. The order of
                        ' Cases does not affect which one matches, because every Case string here
                        ' is unique.
                        Case "77" : menuRptCoupon.Enabled = Viewed : menuRptCoupon.Visible = Visible

                            'ActivityReport
                        Case "78" : childmenuCustomerVisitReport.Enabled = Viewed : childmenuCustomerVisitReport.Visible = Visible
                        ' The visit report header "78" has two children, "781" and "782".
                        Case "781" : menuCustomerVisitReportBySalesman.Enabled = Viewed : menuCustomerVisitReportBySalesman.Visible = Visible
                        Case "782" : menuCustomerVisitAnalysisReport.Enabled = Viewed : menuCustomerVisitAnalysisReport.Visible = Visible

                            'SalesTarget report
                        Case "79" : menuSalesTargetReport.Enabled = Viewed : menuSalesTargetReport.Visible = Visible
                        ' childmenuFreeSPReport ("7A") and childmenuExchangeReport ("7B") are
                        ' submenu headers with no child IDs in this Select Case. Only their header
                        ' rows decide whether their contents can be reached.
                        Case "7A" : childmenuFreeSPReport.Enabled = Viewed : childmenuFreeSPReport.Visible = Visible

                        Case "7B" : childmenuExchangeReport.Enabled = Viewed : childmenuExchangeReport.Visible = Visible
                        Case "7C" : menuExpeseReport.Enabled = Viewed : menuExpeseReport.Visible = Visible
                        Case "7D" : menuCustomerCountStock.Enabled = Viewed : menuCustomerCountStock.Visible = Visible

                        ' Header "7E" (childmenuGISReport) has five children, "7E1" to "7E5".
                        Case "7E" : childmenuGISReport.Enabled = Viewed : childmenuGISReport.Visible = Visible
                        ' These cases are keyed by the menu ID. Changing which item sits behind a
                        ' Case moves the permission to that item, without any change to the stored
                        ' rows.
                        Case "7E1" : ToolStripMenuItem4.Enabled = Viewed : ToolStripMenuItem4.Visible = Visible
                        Case "7E2" : menuGISSales.Enabled = Viewed : menuGISSales.Visible = Visible
                        Case "7E3" : menu7E3SalesmanDailyOpertionTracking_GoogleEart.Enabled = Viewed : menu7E3SalesmanDailyOpertionTracking_GoogleEart.Visible = Visible
                        Case "7E4" : menuCustomerLocation.Enabled = Viewed : menuCustomerLocation.Visible = Visible
                        Case "7E5" : menuCustomerLocationBaseOnSalesVolumn.Enabled = Viewed : menuCustomerLocationBaseOnSalesVolumn.Visible = Visible


                            'New Report 2015
                        Case "7F" : ToolStripMenuItem6.Enabled = Viewed : ToolStripMenuItem6.Visible = Visible
                        ' "7F1" to "7F5" are the children of "7F", which sets ToolStripMenuItem6.
                        Case "7F1" : F1SalesmanMovementTrackingonLineToolStripMenuItem.Enabled = Viewed : F1SalesmanMovementTrackingonLineToolStripMenuItem.Visible = Visible
                        Case "7F2" : F2SalesmanMovementTrackingOffLineToolStripMenuItem.Enabled = Viewed : F2SalesmanMovementTrackingOffLineToolStripMenuItem.Visible = Visible
                        Case "7F3" : F3SalesmanDailyOpertionTrackingToolStripMenuItem.Enabled = Viewed : F3SalesmanDailyOpertionTrackingToolStripMenuItem.Visible = Visible
                        Case "7F4" : F4CustomerLocationToolStripMenuItem.Enabled = Viewed : F4CustomerLocationToolStripMenuItem.Visible = Visible
                        Case "7F5" : F5CustomerLocationBasedBySalesVolumeToolStripMenuItem.Enabled = Viewed : F5CustomerLocationBasedBySalesVolumeToolStripMenuItem.Visible = Visible

                            'New Report 2018
                        Case "7G" : menuRptSynchronize.Enabled = Viewed : menuRptSynchronize.Visible = Visible
                        ' "7G" and "7H" are flat report entries with no children.
                        Case "7H" : menuViewUserLogRpt.Enabled = Viewed : menuViewUserLogRpt.Visible = Visible


                        ' Header "7I" (childmenuDistributionReport) has three children, "7I1" to
                        ' "7I3".
                        Case "7I" : childmenuDistributionReport.Enabled = Viewed : childmenuDistributionReport.Visible = Visible
                        Case "7I1" : menuDistributionByCallCard.Enabled = Viewed : menuDistributionByCallCard.Visible = Visible
                        Case "7I2" : menuDistributionBySales.Enabled = Viewed : menuDistributionBySales.Visible = Visible
                        Case "7I3" : menuDistributionByAll.Enabled = Viewed : menuDistributionByAll.Visible = Visible


                        ' Header "7J" has seven children, "7J1" to "7J7".
                        Case "7J" : JConsolidateReportToolStripMenuItem.Enabled = Viewed : JConsolidateReportToolStripMenuItem.Visible = Visible
                        Case "7J1" : menuConsolidateStkBal.Enabled = Viewed : menuConsolidateStkBal.Visible = Visible
                        Case "7J2" : menuConsolidateSumRpt.Enabled = Viewed : menuConsolidateSumRpt.Visible = Visible
                        Case "7J3" : menuConsolidateSumCateItem.Enabled = Viewed : menuConsolidateSumCateItem.Visible = Visible
                        Case "7J4" : menuConsolidateSumReturnClassCate.Enabled = Viewed : menuConsolidateSumReturnClassCate.Visible = Visible
                        Case "7J5" : menuConsolidateSumReturnCateItem.Enabled = Viewed : menuConsolidateSumReturnCateItem.Visible = Visible
                        Case "7J6" : menuConsolidateCustLocation.Enabled = Viewed : menuConsolidateCustLocation.Visible = Visible
                        Case "7J7" : menuConsolidateCustomerLocationBasedOnSalesVolumn.Enabled = Viewed : menuConsolidateCustomerLocationBasedOnSalesVolumn.Visible = Visible

                        Case "7K" : menuTaxReportToolStripMenuItem.Enabled = Viewed : menuTaxReportToolStripMenuItem.Visible = Visible
                        ' "7K1" to "7K3" are the children of "7K".
                        Case "7K1" : K1SalesTaxReportToolStripMenuItem.Enabled = Viewed : K1SalesTaxReportToolStripMenuItem.Visible = Visible
                        Case "7K2" : K2PurchaseTaxReportToolStripMenuItem.Enabled = Viewed : K2PurchaseTaxReportToolStripMenuItem.Visible = Visible
                        Case "7K3" : menu7K3SalesTaxReportPCG.Enabled = Viewed : menu7K3SalesTaxReportPCG.Visible = Visible

                        ' The IDs jump from "7K" to "7Z". Since each Case is an exact string, gaps
                        ' in the sequence need no placeholder, and a row with an unlisted ID such
                        ' as "7L" is ignored.
                        Case "7Z" : ZCustomReportToolStripMenuItem.Enabled = Viewed : ZCustomReportToolStripMenuItem.Visible = Visible
                        Case "7Z1" : Z1CustomJalnorex.Enabled = Viewed : Z1CustomJalnorex.Visible = Visible
                        Case "7Z2" : Z2SummaryTransferAndCollectionMenuItem.Enabled = Viewed : Z2SummaryTransferAndCollectionMenuItem.Visible = Visible


                        ' The "8" group, "81" to "8D", has only flat entries. Letters continue
                        ' after "89" just as they do in the other groups.
                        Case "81" : menuImportMasterText.Enabled = Viewed : menuImportMasterText.Visible = Visible
                        Case "82" : menuExportTransText.Enabled = Viewed : menuExportTransText.Visible = Visible

                        Case "83" : menuImportMasterSQL.Enabled = Viewed : menuImportMasterSQL.Visible = Visible
                        Case "84" : menuExportTransSQL.Enabled = Viewed : menuExportTransSQL.Visible = Visible

                        Case "85" : menuImportExcel.Enabled = Viewed : menuImportExcel.Visible = Visible

                        Case "86" : menuReceiveHeadOffice.Enabled = Viewed : menuReceiveHeadOffice.Visible = Visible
                        Case "87" : menuSetPath.Enabled = Viewed : menuSetPath.Visible = Visible
                        Case "88" : menuCooperateUpdate.Enabled = Viewed : menuCooperateUpdate.Visible = Visible
                        Case "89" : ExportTransactionDataTextQADToolStripMenuItem.Enabled = Viewed : ExportTransactionDataTextQADToolStripMenuItem.Visible = Visible
                        Case "8A" : ExcelPivotExportTransactionDatapivotMenuItem.Enabled = Viewed : ExcelPivotExportTransactionDatapivotMenuItem.Visible = Visible
                        Case "8B" : menuExportMAC5.Enabled = Viewed : menuExportMAC5.Visible = Visible

                        Case "8C" : menuGBExportToTL.Enabled = Viewed : menuGBExportToTL.Visible = Visible

                        Case "8D" : menuGBExport.Enabled = Viewed : menuGBExport.Visible = Visible
                        ' In the "9" group, "91" and "92" are flat, and "93" (childmenuSecurity)
                        ' heads "931" and "932".
                        Case "91" : menuConfiguration.Enabled = Viewed : menuConfiguration.Visible = Visible
                        Case "92" : menuDocumentNumber.Enabled = Viewed : menuDocumentNumber.Visible = Visible
                        Case "93" : childmenuSecurity.Enabled = Viewed : childmenuSecurity.Visible = Visible
                        Case "931" : menuGroupAccount.Enabled = Viewed : menuGroupAccount.Visible = Visible
                        ' menuUserAccount ("932") is the last item any row can change. The Case
                        ' after it matches but sets nothing.
                        Case "932" : menuUserAccount.Enabled = Viewed : menuUserAccount.Visible = Visible
                        ' This ID is matched on purpose and has no effect. A row for it changes no
                        ' menu item, exactly like an unknown ID.
                        Case "94" 'Nothing
                    End Select
                    ' This runs once per row, so the form can repaint while the menu states
                    ' change. It also dispatches any queued input, so event handlers such as menu
                    ' clicks can run before the remaining rows are applied.
                    Application.DoEvents()
                Next
            End If

        Catch ex As Exception
            ' Any exception from the fetch or the loop ends processing at that point. Rows already
            ' applied keep their effect, later rows are never applied, and the user sees only the
            ' exception message under this caption.
            MessageBox.Show(ex.Message, "Set_Group_Permission", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This runs on both branches and after an error, so the cursor is always returned to
            ' the default when the method exits.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

End Class
