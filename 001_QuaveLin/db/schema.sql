-- Schema of the back office's database (MariaDB), read by both programs.
-- .ci/run loads it into the database `quavelin`; the tests load it into `quavelin_test`.
-- Each part adds its tables in its own block at the end, headed `-- <branch>`:
-- CREATE TABLE IF NOT EXISTS, columns and types as the code's SQL and DataRow reads use them.
-- The seed holds only what a first login needs (one user group with its permissions, one user).

-- data-core
-- Tables that the data and business classes of 001 (Database and its subclasses, the *BO
-- classes, Transac, Customer, Promotion, DocNumber/RunningNo, Stock, EndDaily, EndPeriod...) read
-- and write, with the columns their SQL and DataRow reads name. The code spells one table in
-- several cases (Transac_Header / transac_header), so the server runs with
-- lower_case_table_names=1. Dates are text yyyy/mm/dd and times HH:mm:ss, as the code writes and
-- compares them; flags are small integers.

CREATE TABLE IF NOT EXISTS `AccumulateDiscount` (
  `TotalAmount` DOUBLE NULL DEFAULT 0,
  `DiscAmt` DOUBLE NULL DEFAULT 0,
  `CustNo` VARCHAR(100) NULL,
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `UseDiscAmt` DOUBLE NULL DEFAULT 0,
  `BalanceDiscAmt` DOUBLE NULL DEFAULT 0,
  `BudgetCode` VARCHAR(100) NULL,
  `AccountCode` VARCHAR(100) NULL,
  `SubAccountCode` VARCHAR(100) NULL,
  `CostCenterCode` VARCHAR(100) NULL,
  `Alway` SMALLINT NULL DEFAULT 0,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `AccumulateFreeItem` (
  `Qty` DOUBLE NULL DEFAULT 0,
  `UseQty` DOUBLE NULL DEFAULT 0,
  `BalanceQty` DOUBLE NULL DEFAULT 0,
  `CustNo` VARCHAR(100) NULL,
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `BudgetCode` VARCHAR(100) NULL,
  `AccountCode` VARCHAR(100) NULL,
  `SubAccountCode` VARCHAR(100) NULL,
  `CostCenterCode` VARCHAR(100) NULL,
  `Alway` SMALLINT NULL DEFAULT 0,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `AccumulatePoint` (
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `Point` DOUBLE NULL DEFAULT 0,
  `UsePoint` DOUBLE NULL DEFAULT 0,
  `BalancePoint` DOUBLE NULL DEFAULT 0,
  `Alway` SMALLINT NULL DEFAULT 0,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL,
  `TotalAmount` DOUBLE NULL DEFAULT 0,
  `CustNo` VARCHAR(100) NULL,
  `BudgetCode` VARCHAR(100) NULL,
  `AccountCode` VARCHAR(100) NULL,
  `SubAccountCode` VARCHAR(100) NULL,
  `CostCenterCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Activity` (
  `ActCode` VARCHAR(100) NULL,
  `ActDesc` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `Amphur` (
  `AmphurDesc` VARCHAR(200) NULL,
  `AmphurCode` VARCHAR(100) NULL,
  `ProvCode` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `ARDetail` (
  `DocNo` VARCHAR(100) NULL,
  `TransacType` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `IsFree` SMALLINT NULL DEFAULT 0,
  `PackSize` SMALLINT NULL DEFAULT 0,
  `Qty` DOUBLE NULL DEFAULT 0,
  `UnitCode` VARCHAR(100) NULL,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `Price` DOUBLE NULL DEFAULT 0,
  `Amount` DOUBLE NULL DEFAULT 0,
  `ItemDisc` DOUBLE NULL DEFAULT 0,
  `AvgGroupDisc` DOUBLE NULL DEFAULT 0,
  `AvgCustDisc` DOUBLE NULL DEFAULT 0,
  `AvgShopTypeDisc` DOUBLE NULL DEFAULT 0,
  `NetAmount` DOUBLE NULL DEFAULT 0,
  `VatAmount` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `area` (
  `AreaCode` VARCHAR(100) NULL,
  `AreaDesc` VARCHAR(200) NULL,
  `RegionCode` VARCHAR(100) NULL,
  `CompanyID` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `ARHeader` (
  `DocCode` VARCHAR(100) NULL,
  `DocNo` VARCHAR(100) NULL,
  `TransacType` VARCHAR(100) NULL,
  `DocDate` VARCHAR(30) NULL,
  `DocTime` VARCHAR(8) NULL,
  `ShipDate` VARCHAR(30) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `RefNo` VARCHAR(100) NULL,
  `RefDate` VARCHAR(30) NULL,
  `VatType` VARCHAR(100) NULL,
  `TotalBeforeDisc` DOUBLE NULL DEFAULT 0,
  `CustDisc` DOUBLE NULL DEFAULT 0,
  `ShopTypeDisc` DOUBLE NULL DEFAULT 0,
  `TotalAfterDisc` DOUBLE NULL DEFAULT 0,
  `VatTotal` DOUBLE NULL DEFAULT 0,
  `NetTotal` DOUBLE NULL DEFAULT 0,
  `DocStatus` VARCHAR(10) NULL,
  `OrderType` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `AttributeData` (
  `DataDesc` VARCHAR(200) NULL,
  `Active` SMALLINT NULL DEFAULT 0,
  `TableCode` VARCHAR(100) NULL,
  `DataCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `AttributeTable` (
  `TableDesc` VARCHAR(200) NULL,
  `Active` SMALLINT NULL DEFAULT 0,
  `Type` VARCHAR(100) NULL,
  `TableCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `bank` (
  `BankName` VARCHAR(200) NULL,
  `BankCode` VARCHAR(100) NULL,
  `CR` SMALLINT NULL DEFAULT 0,
  `BranchCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `BankAccount` (
  `AccountNo` VARCHAR(100) NULL,
  `AccountName` VARCHAR(200) NULL,
  `BankCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `BankBranch` (
  `BankCode` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `BranchName` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `Barcode` (
  `ItemBarcode` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `BottleDetail` (
  `DocNo` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `Qty` DOUBLE NULL DEFAULT 0,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `UnitName` VARCHAR(200) NULL,
  `Price` DOUBLE NULL DEFAULT 0,
  `Amount` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `BottleHeader` (
  `DocNo` VARCHAR(100) NULL,
  `DocDate` VARCHAR(30) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `TotalAmount` DOUBLE NULL DEFAULT 0,
  `DocStatus` VARCHAR(10) NULL,
  `last_modified` DATETIME NULL,
  `EndPeriod` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `Branch` (
  `BranchName` VARCHAR(200) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `CompanyID` VARCHAR(100) NULL,
  `EmpCode` VARCHAR(100) NULL,
  `EmpName` VARCHAR(200) NULL,
  `PositionName` VARCHAR(200) NULL,
  `ManagerNo` VARCHAR(100) NULL,
  `EmpStatus` VARCHAR(10) NULL,
  `GroupName` VARCHAR(200) NULL,
  `addr2` VARCHAR(200) NULL,
  `tel` VARCHAR(100) NULL,
  `Addr1` VARCHAR(200) NULL,
  `Fax` VARCHAR(100) NULL,
  `Website` VARCHAR(100) NULL,
  `TaxID` VARCHAR(100) NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `Person1` VARCHAR(100) NULL,
  `Person2` VARCHAR(100) NULL,
  `Person3` VARCHAR(100) NULL,
  `Person4` VARCHAR(100) NULL,
  `LinkMap` VARCHAR(100) NULL,
  `TaxBranchID` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Brand` (
  `BrandID` VARCHAR(100) NULL,
  `BrandName` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `BroadCast` (
  `MessageBroad` TEXT NULL,
  `IsRead` SMALLINT NULL DEFAULT 0,
  `SalesNo` VARCHAR(100) NULL,
  `BroadDate` VARCHAR(30) NULL,
  `Seq` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `Budget` (
  `BudgetCode` VARCHAR(100) NULL,
  `BudgetDesc` VARCHAR(200) NULL,
  `AccountCode` VARCHAR(100) NULL,
  `SubAccountCode` VARCHAR(100) NULL,
  `CostCenterCode` VARCHAR(100) NULL,
  `Active` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `Buy_Bottle` (
  `docstatus` VARCHAR(10) NULL,
  `docdate` VARCHAR(30) NULL,
  `CaseTransac` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Case_Insure_Refund` (
  `docstatus` VARCHAR(10) NULL,
  `docdate` VARCHAR(30) NULL,
  `doctype` VARCHAR(100) NULL,
  `CaseTransac` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `CaseInsuranceDetail` (
  `DocNo` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `CaseQty` DOUBLE NULL DEFAULT 0,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `Price` DOUBLE NULL DEFAULT 0,
  `Amount` DOUBLE NULL DEFAULT 0,
  `UnitCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `CaseInsuranceHeader` (
  `EndPeriod` SMALLINT NULL DEFAULT 0,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `CaseRefundDetail` (
  `DocNo` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `CaseQty` DOUBLE NULL DEFAULT 0,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `Price` DOUBLE NULL DEFAULT 0,
  `Amount` DOUBLE NULL DEFAULT 0,
  `UnitCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `CaseRefundHeader` (
  `EndPeriod` SMALLINT NULL DEFAULT 0,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `CashDisc` (
  `Discount` DOUBLE NULL DEFAULT 0,
  `CreditTerm` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `Category` (
  `CategoryName` VARCHAR(200) NULL,
  `CategoryCode` VARCHAR(100) NULL,
  `ClassCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Class` (
  `ClassName` VARCHAR(200) NULL,
  `ClassCode` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `GroupCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `ComboSetDetail` (
  `CSetNo` VARCHAR(100) NULL,
  `StepNo` SMALLINT NULL DEFAULT 0,
  `BreakByQty` DOUBLE NULL DEFAULT 0,
  `DiscBaht` DOUBLE NULL DEFAULT 0,
  `FreeGroup` VARCHAR(100) NULL,
  `FreeCode` VARCHAR(100) NULL,
  `FreeQty` DOUBLE NULL DEFAULT 0,
  `FreeUnitCode` VARCHAR(100) NULL,
  `FreeUnitFactor` DOUBLE NULL DEFAULT 0,
  `FreeGLAccount` VARCHAR(100) NULL,
  `FreeCode2` VARCHAR(100) NULL,
  `FreeQty2` DOUBLE NULL DEFAULT 0,
  `FreeUnitCode2` VARCHAR(100) NULL,
  `FreeUnitFactor2` DOUBLE NULL DEFAULT 0,
  `FreeGLAccount2` VARCHAR(100) NULL,
  `FreeCode3` VARCHAR(100) NULL,
  `FreeQty3` DOUBLE NULL DEFAULT 0,
  `FreeUnitCode3` VARCHAR(100) NULL,
  `FreeUnitFactor3` DOUBLE NULL DEFAULT 0,
  `FreeGLAccount3` VARCHAR(100) NULL,
  `FreeCode4` VARCHAR(100) NULL,
  `FreeQty4` DOUBLE NULL DEFAULT 0,
  `FreeUnitCode4` VARCHAR(100) NULL,
  `FreeUnitFactor4` DOUBLE NULL DEFAULT 0,
  `FreeGLAccount4` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `ComboSetGroup` (
  `CSetNo` VARCHAR(100) NULL,
  `GroupCode` VARCHAR(100) NULL,
  `QtyPerSet` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `ComboSetHeader` (
  `CSetNo` VARCHAR(100) NULL,
  `CSetDesc` VARCHAR(200) NULL,
  `Alway` SMALLINT NULL DEFAULT 0,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL,
  `MaximumSet` VARCHAR(100) NULL,
  `MultiGroup` SMALLINT NULL DEFAULT 0,
  `Ordering` SMALLINT NULL DEFAULT 0,
  `Approved` SMALLINT NULL DEFAULT 0,
  `Note` TEXT NULL,
  `CreatedDate` VARCHAR(30) NULL,
  `ModifiedDate` VARCHAR(30) NULL,
  `ApprovedDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `Company` (
  `CompanyID` VARCHAR(100) NULL,
  `CompanyName` VARCHAR(200) NULL,
  `Addr1` VARCHAR(200) NULL,
  `Addr2` VARCHAR(200) NULL,
  `Tel` VARCHAR(100) NULL,
  `Fax` VARCHAR(100) NULL,
  `Website` VARCHAR(100) NULL,
  `TaxID` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `BranchName` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `CountStkDetail` (
  `CountNo` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `Cost` DOUBLE NULL DEFAULT 0,
  `Price` DOUBLE NULL DEFAULT 0,
  `PackSize` SMALLINT NULL DEFAULT 0,
  `OnhandQty` DOUBLE NULL DEFAULT 0,
  `OnhandAmt` DOUBLE NULL DEFAULT 0,
  `CountQty` DOUBLE NULL DEFAULT 0,
  `CountAmt` DOUBLE NULL DEFAULT 0,
  `DiffQty` DOUBLE NULL DEFAULT 0,
  `DiffAmt` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `CountStkHeader` (
  `CountNo` VARCHAR(100) NULL,
  `CountDate` VARCHAR(30) NULL,
  `VanNo` VARCHAR(100) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `TotalOnhandAmt` DOUBLE NULL DEFAULT 0,
  `TotalCountAmt` DOUBLE NULL DEFAULT 0,
  `TotalDiffAmt` DOUBLE NULL DEFAULT 0,
  `CountStatus` VARCHAR(10) NULL,
  `Export` SMALLINT NULL DEFAULT 0,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `Coupon` (
  `CouponDesc` VARCHAR(200) NULL,
  `CouponCode` VARCHAR(100) NULL,
  `CompanyID` VARCHAR(100) NULL,
  `Value` DOUBLE NULL DEFAULT 0,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `CustomerAddress` (
  `BranchName` VARCHAR(200) NULL,
  `Addr1` VARCHAR(200) NULL,
  `Addr2` VARCHAR(200) NULL,
  `CustNo` VARCHAR(100) NULL,
  `BranchNo` VARCHAR(100) NULL,
  `Tumbol` VARCHAR(100) NULL,
  `AmphurCode` VARCHAR(100) NULL,
  `ProvCode` VARCHAR(100) NULL,
  `Postcode` VARCHAR(100) NULL,
  `Phone` VARCHAR(100) NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `Addr3` VARCHAR(200) NULL,
  `longtitude` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `CustomerAttribute` (
  `CustNo` VARCHAR(100) NULL,
  `TableCode` VARCHAR(100) NULL,
  `DataCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `CustomerComboSet` (
  `CSetNo` VARCHAR(100) NULL,
  `CreatedDateTime` VARCHAR(30) NULL,
  `CustNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `customergps` (
  `salesno` VARCHAR(100) NULL,
  `approved` SMALLINT NULL DEFAULT 0,
  `passwd` VARCHAR(100) NULL,
  `custno` VARCHAR(100) NULL,
  `Remind` VARCHAR(100) NULL,
  `branchno` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `last_modified` DATETIME NULL,
  `Date` VARCHAR(30) NULL,
  `Time` VARCHAR(8) NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longtitude` VARCHAR(100) NULL,
  `Discrepancy` VARCHAR(100) NULL,
  `AutoApproved` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `CustomerGroup` (
  `GroupCode` VARCHAR(100) NULL,
  `GroupName` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `CustomerIssue` (
  `IssueTime` VARCHAR(8) NULL,
  `IssueType` VARCHAR(100) NULL,
  `IssueSeq` SMALLINT NULL DEFAULT 0,
  `IssueDesc` VARCHAR(200) NULL,
  `SolveStatus` SMALLINT NULL DEFAULT 0,
  `Longitude` VARCHAR(100) NULL,
  `Latitude` VARCHAR(100) NULL,
  `IssueDate` VARCHAR(30) NULL,
  `CustNo` VARCHAR(100) NULL,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `CustomerPhoto` (
  `SalesNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `PhotoDate` VARCHAR(30) NULL,
  `PhotoTime` VARCHAR(8) NULL,
  `PhotoName` VARCHAR(200) NULL,
  `PhotoComment` VARCHAR(100) NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `last_modified` DATETIME NULL,
  `PhotoExport` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `CustomerPoint` (
  `PeriodID` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `PromCode` VARCHAR(100) NULL,
  `Point` DOUBLE NULL DEFAULT 0,
  `FreeItemCode` VARCHAR(100) NULL,
  `FreeQty` DOUBLE NULL DEFAULT 0,
  `FreeUnit` VARCHAR(100) NULL,
  `FreeUnitFactor` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `customerpromotion` (
  `CustNo` VARCHAR(100) NULL,
  `PriceListNo` VARCHAR(100) NULL,
  `DiscPromByItem1` VARCHAR(100) NULL,
  `CustName` VARCHAR(200) NULL,
  `DiscSeq` VARCHAR(100) NULL,
  `DiscPromByItem2` VARCHAR(100) NULL,
  `DiscPromByItem3` VARCHAR(100) NULL,
  `DiscPromByGroup1` VARCHAR(100) NULL,
  `DiscPromByGroup2` VARCHAR(100) NULL,
  `DiscPromByGroup3` VARCHAR(100) NULL,
  `FreeItemPromByItem1` VARCHAR(100) NULL,
  `FreeItemPromByItem2` VARCHAR(100) NULL,
  `FreeItemPromByItem3` VARCHAR(100) NULL,
  `FreeItemPromByGroup1` VARCHAR(100) NULL,
  `FreeItemPromByGroup2` VARCHAR(100) NULL,
  `FreeItemPromByGroup3` VARCHAR(100) NULL,
  `DirectShipPromByItem1` VARCHAR(100) NULL,
  `DirectShipPromByItem2` VARCHAR(100) NULL,
  `DirectShipPromByItem3` VARCHAR(100) NULL,
  `DirectShipPromByGroup1` VARCHAR(100) NULL,
  `DirectShipPromByGroup2` VARCHAR(100) NULL,
  `DirectShipPromByGroup3` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `CustomerPurchase` (
  `PeriodID` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `PromCode` VARCHAR(100) NULL,
  `SumQty` DOUBLE NULL DEFAULT 0,
  `SumAmt` DOUBLE NULL DEFAULT 0,
  `Point` DOUBLE NULL DEFAULT 0,
  `FreeItemCode` VARCHAR(100) NULL,
  `FreeQty` DOUBLE NULL DEFAULT 0,
  `FreeUnit` VARCHAR(100) NULL,
  `FreeUnitFactor` DOUBLE NULL DEFAULT 0,
  `DiscPerLevel1` DOUBLE NULL DEFAULT 0,
  `DiscPerLevel2` DOUBLE NULL DEFAULT 0,
  `DiscPerLevel3` DOUBLE NULL DEFAULT 0,
  `DiscBaht` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `CustomerRoute` (
  `RouteNo` VARCHAR(100) NULL,
  `Sunday` SMALLINT NULL DEFAULT 0,
  `Monday` SMALLINT NULL DEFAULT 0,
  `Tuesday` SMALLINT NULL DEFAULT 0,
  `Wednesday` SMALLINT NULL DEFAULT 0,
  `Thursday` SMALLINT NULL DEFAULT 0,
  `Friday` SMALLINT NULL DEFAULT 0,
  `Saturday` SMALLINT NULL DEFAULT 0,
  `CustNo` VARCHAR(100) NULL,
  `VisitPattern` VARCHAR(100) NULL,
  `OftenPattern` VARCHAR(100) NULL,
  `OftenNum` SMALLINT NULL DEFAULT 0,
  `VisitDayOfWeek` SMALLINT NULL DEFAULT 0,
  `VisitDaySeq` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `CustomerStock` (
  `SalesNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `StockDate` VARCHAR(30) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `OnhandQty` DOUBLE NULL DEFAULT 0,
  `last_modified` DATETIME NULL,
  `RetailPrice` DOUBLE NULL DEFAULT 0,
  `RetailPrice2` DOUBLE NULL DEFAULT 0,
  `ExpireDate` VARCHAR(30) NULL,
  `NumFacing` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `CustOneTime` (
  `SalesNo` VARCHAR(100) NULL,
  `DocNo` VARCHAR(100) NULL,
  `CustName` VARCHAR(200) NULL,
  `Addr1` VARCHAR(200) NULL,
  `Addr2` VARCHAR(200) NULL,
  `Tumbol` VARCHAR(100) NULL,
  `AmphurCode` VARCHAR(100) NULL,
  `ProvCode` VARCHAR(100) NULL,
  `Postcode` VARCHAR(100) NULL,
  `ShopTypeCode` VARCHAR(100) NULL,
  `Tel` VARCHAR(100) NULL,
  `CompanyID` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `NewOneTime` VARCHAR(8) NULL,
  `TripGroupCode` VARCHAR(100) NULL,
  `Export` SMALLINT NULL DEFAULT 0,
  `last_modified` DATETIME NULL,
  `TaxID` VARCHAR(100) NULL,
  `TaxBranchID` VARCHAR(100) NULL,
  `ToCustomer` VARCHAR(100) NULL,
  `RefCustNo` VARCHAR(100) NULL,
  `Data` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `CustPromotion` (
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `CreatedDate` VARCHAR(30) NULL,
  `CreatedTime` VARCHAR(8) NULL,
  `Priority` SMALLINT NULL DEFAULT 0,
  `CustName` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `CustVisited` (
  `SalesNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `PlanDate` VARCHAR(30) NULL,
  `VisitDate` VARCHAR(30) NULL,
  `ReasonCode` VARCHAR(100) NULL,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `DiscSeqDetail` (
  `DiscSeq` VARCHAR(100) NULL,
  `Promotion` VARCHAR(100) NULL,
  `Step` SMALLINT NULL DEFAULT 0,
  `BreakAmt` DOUBLE NULL DEFAULT 0,
  `BreakQty` DOUBLE NULL DEFAULT 0,
  `DiscAmt` DOUBLE NULL DEFAULT 0,
  `DiscPer` DOUBLE NULL DEFAULT 0,
  `FreeQty` DOUBLE NULL DEFAULT 0,
  `FreeItemCode` VARCHAR(100) NULL,
  `FreeUnitCode` VARCHAR(100) NULL,
  `FreeUnitFactor` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `DiscSeqHeader` (
  `DiscSeq` VARCHAR(100) NULL,
  `FreeItemCode` VARCHAR(100) NULL,
  `PromoStartDate` VARCHAR(30) NULL,
  `PromoEndDate` VARCHAR(30) NULL,
  `IsPromotion` SMALLINT NULL DEFAULT 0,
  `DiscType` VARCHAR(100) NULL,
  `Approved` SMALLINT NULL DEFAULT 0,
  `BreakBy` VARCHAR(100) NULL,
  `DiscFor` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `EndDaily` (
  `DocNo` VARCHAR(100) NULL,
  `TransacType` VARCHAR(100) NULL,
  `DocDate` VARCHAR(30) NULL,
  `DocTime` VARCHAR(8) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `VanNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `VatType` VARCHAR(100) NULL,
  `NetTotal` DOUBLE NULL DEFAULT 0,
  `VatTotal` DOUBLE NULL DEFAULT 0,
  `DocStatus` VARCHAR(10) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `IsFree` SMALLINT NULL DEFAULT 0,
  `Qty` DOUBLE NULL DEFAULT 0,
  `NetAmount` DOUBLE NULL DEFAULT 0,
  `VatAmount` DOUBLE NULL DEFAULT 0,
  `FreeBy` VARCHAR(100) NULL,
  `FlagFree` VARCHAR(100) NULL,
  `FreeByPromType` VARCHAR(100) NULL,
  `FreeByPromNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `EquipmentProfile` (
  `EquipNo` VARCHAR(100) NULL,
  `SerialNo` VARCHAR(100) NULL,
  `EquipID` VARCHAR(100) NULL,
  `CustNoCurrent` VARCHAR(100) NULL,
  `BranchNo` VARCHAR(100) NULL,
  `PurchasedDate` VARCHAR(30) NULL,
  `PurchasedPrice` DOUBLE NULL DEFAULT 0,
  `Remark` TEXT NULL,
  `UsingStartDate` VARCHAR(30) NULL,
  `EndUsingDate` VARCHAR(30) NULL,
  `FactoryFrom` DOUBLE NULL DEFAULT 0,
  `DocNo_Installed` VARCHAR(100) NULL,
  `CurrentBranchCode` VARCHAR(100) NULL,
  `LocationType` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `EquipmentType` (
  `EquipID` VARCHAR(100) NULL,
  `BrandID` VARCHAR(100) NULL,
  `ModelID` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `ExchangeDetail` (
  `DocNo` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `Exchange` VARCHAR(100) NULL,
  `Qty` DOUBLE NULL DEFAULT 0,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `Price` DOUBLE NULL DEFAULT 0,
  `Amount` DOUBLE NULL DEFAULT 0,
  `ExByCode` VARCHAR(100) NULL,
  `ExBySeq` VARCHAR(100) NULL,
  `UnitCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `ExpenseMaster` (
  `ExpenseType` VARCHAR(100) NULL,
  `ExpenseCode` VARCHAR(100) NULL,
  `ExpenseDesc` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `ExpenseTransac` (
  `SalesNo` VARCHAR(100) NULL,
  `ExpenseDate` VARCHAR(30) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `ExpenseType` VARCHAR(100) NULL,
  `ExpenseCode` VARCHAR(100) NULL,
  `ExpenseDesc` VARCHAR(200) NULL,
  `Recipient` VARCHAR(100) NULL,
  `ExpenseAmt` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `GPSTracking` (
  `custno` VARCHAR(100) NULL,
  `branchno` VARCHAR(100) NULL,
  `VisitedDate` VARCHAR(30) NULL,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `GroupPrice` (
  `PriceListNo` VARCHAR(100) NULL,
  `PriceListDesc` VARCHAR(200) NULL,
  `Approved` SMALLINT NULL DEFAULT 0,
  `PriceRequest` SMALLINT NULL DEFAULT 0,
  `Alway` SMALLINT NULL DEFAULT 0,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `GroupPriceList` (
  `PriceListNo` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `UnitCode` VARCHAR(100) NULL,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `UnitPrice` DOUBLE NULL DEFAULT 0,
  `UnitVat` DOUBLE NULL DEFAULT 0,
  `Price` DOUBLE NULL DEFAULT 0,
  `DiscLevel1` VARCHAR(100) NULL,
  `DiscLevel2` VARCHAR(100) NULL,
  `DiscLevel3` VARCHAR(100) NULL,
  `DiscBaht` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `GroupTaskList` (
  `GroupID` VARCHAR(100) NULL,
  `TaskID` VARCHAR(100) NULL,
  `IsPermission` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `GroupYearMonthOfOrderHistory` (
  `YearMonth` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `IRDetail` (
  `IRNo` VARCHAR(100) NULL,
  `OrderNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `IRDetail_Qty` (
  `IRNo` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `IRQty` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `IRHeader` (
  `IRNo` VARCHAR(100) NULL,
  `IRStatus` VARCHAR(10) NULL,
  `IRDate` VARCHAR(30) NULL,
  `IRTime` VARCHAR(8) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `UserID` VARCHAR(100) NULL,
  `Note` TEXT NULL,
  `RefNos` VARCHAR(100) NULL,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `IssueMaster` (
  `IssueType` VARCHAR(100) NULL,
  `IssueCode` VARCHAR(100) NULL,
  `IssueDesc` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `IssueType` (
  `IssueTypeDesc` VARCHAR(200) NULL,
  `IssueType` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Message` (
  `MsgID` VARCHAR(100) NULL,
  `CreatedDate` VARCHAR(30) NULL,
  `CreatedTime` VARCHAR(8) NULL,
  `RefCustNo` VARCHAR(100) NULL,
  `RefDocNo` VARCHAR(100) NULL,
  `MsgText` TEXT NULL,
  `last_modified` DATETIME NULL,
  `SalesNo` VARCHAR(100) NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `SatelliteTime` VARCHAR(8) NULL
);

CREATE TABLE IF NOT EXISTS `MessageTo` (
  `MsgID` VARCHAR(100) NULL,
  `SentTo` VARCHAR(100) NULL,
  `IsRead` SMALLINT NULL DEFAULT 0,
  `ReadDate` VARCHAR(30) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `CreatedTime` VARCHAR(8) NULL,
  `RefCustNo` VARCHAR(100) NULL,
  `RefDocNo` VARCHAR(100) NULL,
  `MsgText` TEXT NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `SatelliteTime` VARCHAR(8) NULL,
  `CreatedDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `Model` (
  `ModelID` VARCHAR(100) NULL,
  `ModelName` VARCHAR(200) NULL,
  `BrandID` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `OrderDetail` (
  `PointByPromType` VARCHAR(100) NULL,
  `PointByPromNo` VARCHAR(100) NULL,
  `PointByPromCode` VARCHAR(100) NULL,
  `ItemPoint` DOUBLE NULL DEFAULT 0,
  `GroupPoint` DOUBLE NULL DEFAULT 0,
  `DocNo` VARCHAR(100) NULL,
  `TransferQty` DOUBLE NULL DEFAULT 0,
  `OrderQty` DOUBLE NULL DEFAULT 0,
  `OrderNo` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `UnitCode` VARCHAR(100) NULL,
  `IsFree` SMALLINT NULL DEFAULT 0,
  `AvgDiscComboSet` VARCHAR(100) NULL,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `Price` DOUBLE NULL DEFAULT 0,
  `Amount` DOUBLE NULL DEFAULT 0,
  `ItemDisc` DOUBLE NULL DEFAULT 0,
  `AvgGroupDisc` DOUBLE NULL DEFAULT 0,
  `FreeItemDisc` DOUBLE NULL DEFAULT 0,
  `FreeAvgGroupDisc` DOUBLE NULL DEFAULT 0,
  `Cost` DOUBLE NULL DEFAULT 0,
  `VatAmount` DOUBLE NULL DEFAULT 0,
  `NetAmount` DOUBLE NULL DEFAULT 0,
  `DiscLevel1` VARCHAR(100) NULL,
  `DiscLevel2` VARCHAR(100) NULL,
  `DiscLevel3` VARCHAR(100) NULL,
  `ItemDiscPerAmt` DOUBLE NULL DEFAULT 0,
  `ItemDiscBaht` DOUBLE NULL DEFAULT 0,
  `BudgetCode` VARCHAR(100) NULL,
  `AccountCode` VARCHAR(100) NULL,
  `SubAccountCode` VARCHAR(100) NULL,
  `CostCenterCode` VARCHAR(100) NULL,
  `PackSize` SMALLINT NULL DEFAULT 0,
  `GroupDiscLevel1` VARCHAR(100) NULL,
  `GroupDiscLevel2` VARCHAR(100) NULL,
  `GroupDiscLevel3` VARCHAR(100) NULL,
  `GroupDiscPerAmt` DOUBLE NULL DEFAULT 0,
  `GroupDiscBaht` DOUBLE NULL DEFAULT 0,
  `AvgCustDisc` DOUBLE NULL DEFAULT 0,
  `AvgShopTypeDisc` DOUBLE NULL DEFAULT 0,
  `AvgDiscPer` DOUBLE NULL DEFAULT 0,
  `AvgDiscBaht` DOUBLE NULL DEFAULT 0,
  `FreeBy` VARCHAR(100) NULL,
  `FlagFree` VARCHAR(100) NULL,
  `FreeByPromType` VARCHAR(100) NULL,
  `FreeByPromNo` VARCHAR(100) NULL,
  `FreeByPromCode` VARCHAR(100) NULL,
  `GLAccount` VARCHAR(100) NULL,
  `Selected` VARCHAR(100) NULL,
  `WhsCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `OrderDetail_MustSell` (
  `OrderNo` VARCHAR(100) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `OrderDate` VARCHAR(30) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `ReasonCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `OrderDetailCoupon` (
  `Seq` SMALLINT NULL DEFAULT 0,
  `CouponCode` VARCHAR(100) NULL,
  `CouponQty` DOUBLE NULL DEFAULT 0,
  `Value` DOUBLE NULL DEFAULT 0,
  `Amount` DOUBLE NULL DEFAULT 0,
  `OrderNo` VARCHAR(100) NULL,
  `OrderType` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `OrderHeader` (
  `OrderNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `BranchNo` VARCHAR(100) NULL,
  `DocNo` VARCHAR(100) NULL,
  `OrderDate` VARCHAR(30) NULL,
  `OrderStatus` VARCHAR(10) NULL,
  `DirectShip` SMALLINT NULL DEFAULT 0,
  `SlipNo` VARCHAR(100) NULL,
  `PriceRequest` SMALLINT NULL DEFAULT 0,
  `last_modified` DATETIME NULL,
  `SalesNo` VARCHAR(100) NULL,
  `VanNo` VARCHAR(100) NULL,
  `ShipDate` VARCHAR(30) NULL,
  `ShipAddr` VARCHAR(100) NULL,
  `Note` TEXT NULL,
  `CompanyID` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `TotalBeforeDisc` DOUBLE NULL DEFAULT 0,
  `DiscPer` DOUBLE NULL DEFAULT 0,
  `DiscPerAmt` DOUBLE NULL DEFAULT 0,
  `DiscBaht` DOUBLE NULL DEFAULT 0,
  `TotalCoupon` DOUBLE NULL DEFAULT 0,
  `TotalUseDisc` DOUBLE NULL DEFAULT 0,
  `CustDisc` DOUBLE NULL DEFAULT 0,
  `ShopTypeDisc` DOUBLE NULL DEFAULT 0,
  `TotalAfterDisc` DOUBLE NULL DEFAULT 0,
  `NetTotal` DOUBLE NULL DEFAULT 0,
  `VatTotal` DOUBLE NULL DEFAULT 0,
  `OverCreditAmt` DOUBLE NULL DEFAULT 0,
  `DocDate` VARCHAR(30) NULL,
  `ordertype` VARCHAR(100) NULL,
  `OrderTime` VARCHAR(8) NULL,
  `DiscComboSet` VARCHAR(100) NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longtitude` VARCHAR(100) NULL,
  `SatelliteTime` VARCHAR(8) NULL,
  `AccountNo` VARCHAR(100) NULL,
  `TransferAmt` DOUBLE NULL DEFAULT 0,
  `PriceListNo` VARCHAR(100) NULL,
  `document_modified` VARCHAR(30) NULL,
  `Export` SMALLINT NULL DEFAULT 0,
  `ExportedDate` VARCHAR(30) NULL,
  `CreditLimit` DOUBLE NULL DEFAULT 0,
  `PONo` VARCHAR(100) NULL,
  `VatType` VARCHAR(100) NULL,
  `VDate` VARCHAR(30) NULL,
  `OverCredit` VARCHAR(100) NULL,
  `CreditBalance` DOUBLE NULL DEFAULT 0,
  `SumNetTotal` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `outstanding` (
  `invdate` VARCHAR(30) NULL,
  `invnumber` VARCHAR(100) NULL,
  `custno` VARCHAR(100) NULL,
  `Balance` DOUBLE NULL DEFAULT 0,
  `PayTotal` DOUBLE NULL DEFAULT 0,
  `Completely` SMALLINT NULL DEFAULT 0,
  `last_modified` DATETIME NULL,
  `billingno` VARCHAR(100) NULL,
  `TransferAmt` DOUBLE NULL DEFAULT 0,
  `CompanyID` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `IsTemporary` SMALLINT NULL DEFAULT 0,
  `BillingDate` VARCHAR(30) NULL,
  `InvoiceNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Payment` (
  `CustNo` VARCHAR(100) NULL,
  `InvNumber` VARCHAR(100) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `PayDate` VARCHAR(30) NULL,
  `CheqNo` VARCHAR(100) NULL,
  `CheqDate` VARCHAR(30) NULL,
  `CheqAmt` DOUBLE NULL DEFAULT 0,
  `BankCode` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `PayType` VARCHAR(100) NULL,
  `PayAmt` DOUBLE NULL DEFAULT 0,
  `PayDisc` DOUBLE NULL DEFAULT 0,
  `PayNet` VARCHAR(100) NULL,
  `PayStatus` VARCHAR(10) NULL,
  `last_modified` DATETIME NULL,
  `InvDate` VARCHAR(30) NULL,
  `Pass` VARCHAR(100) NULL,
  `Export` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `PaymentDetail` (
  `InvNo` VARCHAR(100) NULL,
  `PaymentType` VARCHAR(100) NULL,
  `CheqNo` VARCHAR(100) NULL,
  `CheqDate` VARCHAR(30) NULL,
  `BankCode` VARCHAR(100) NULL,
  `PaymentAmt` DOUBLE NULL DEFAULT 0,
  `PaymentNo` VARCHAR(100) NULL,
  `PayInBank` VARCHAR(100) NULL,
  `billingno` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `PaymentHeader` (
  `PaymentNo` VARCHAR(100) NULL,
  `PaymentDate` VARCHAR(30) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `TotalCash` DOUBLE NULL DEFAULT 0,
  `TotalCheq` DOUBLE NULL DEFAULT 0,
  `TotalDraff` DOUBLE NULL DEFAULT 0,
  `TotalTransfer` DOUBLE NULL DEFAULT 0,
  `TotalDisc` DOUBLE NULL DEFAULT 0,
  `Export` SMALLINT NULL DEFAULT 0,
  `last_modified` DATETIME NULL,
  `ExportedDate` VARCHAR(30) NULL,
  `PaymentStatus` VARCHAR(10) NULL,
  `TotalCoupon` DOUBLE NULL DEFAULT 0,
  `TotalDiscNote` DOUBLE NULL DEFAULT 0,
  `TotalOther` DOUBLE NULL DEFAULT 0,
  `PaymentCode` VARCHAR(100) NULL,
  `Note` TEXT NULL,
  `Flag1` VARCHAR(100) NULL,
  `CompanyID` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `IsTemporary` SMALLINT NULL DEFAULT 0,
  `UniversalDateTime` VARCHAR(30) NULL,
  `TimeZone` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Period` (
  `PeriodNo` VARCHAR(100) NULL,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `person_master` (
  `branchcode` VARCHAR(100) NULL,
  `vcode` VARCHAR(100) NULL,
  `position` VARCHAR(100) NULL,
  `salesno` VARCHAR(100) NULL,
  `vanno` VARCHAR(100) NULL,
  `name` VARCHAR(200) NULL,
  `d` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `person_work` (
  `period` VARCHAR(30) NULL,
  `vcode` VARCHAR(100) NULL,
  `branchcode` VARCHAR(100) NULL,
  `d` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `PODetail` (
  `PONo` VARCHAR(100) NULL,
  `SeqNo` SMALLINT NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `IsFree` SMALLINT NULL DEFAULT 0,
  `UnitCode` VARCHAR(100) NULL,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `Qty` DOUBLE NULL DEFAULT 0,
  `Cost` DOUBLE NULL DEFAULT 0,
  `Price` DOUBLE NULL DEFAULT 0,
  `Amount` DOUBLE NULL DEFAULT 0,
  `Discount` DOUBLE NULL DEFAULT 0,
  `NetAmount` DOUBLE NULL DEFAULT 0,
  `VatAmount` DOUBLE NULL DEFAULT 0,
  `DiscountPer1` DOUBLE NULL DEFAULT 0,
  `DiscountPer2` DOUBLE NULL DEFAULT 0,
  `DiscountPer3` DOUBLE NULL DEFAULT 0,
  `DiscountPerAmt` DOUBLE NULL DEFAULT 0,
  `DiscountBaht` DOUBLE NULL DEFAULT 0,
  `VatRate` DOUBLE NULL DEFAULT 0,
  `ReceivedQty` DOUBLE NULL DEFAULT 0,
  `AmtAfterDisc` DOUBLE NULL DEFAULT 0,
  `AvgDiscPer` DOUBLE NULL DEFAULT 0,
  `AvgDiscBaht` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `POHeader` (
  `PODate` VARCHAR(30) NULL,
  `VanNo` VARCHAR(100) NULL,
  `DocStatus` VARCHAR(10) NULL,
  `DocNo` VARCHAR(100) NULL,
  `PONo` VARCHAR(100) NULL,
  `POTime` VARCHAR(8) NULL,
  `RefDocNo` VARCHAR(100) NULL,
  `RefDocDate` VARCHAR(30) NULL,
  `SuppCode` VARCHAR(100) NULL,
  `NetTotal` DOUBLE NULL DEFAULT 0,
  `VatTotal` DOUBLE NULL DEFAULT 0,
  `AmountTotal` DOUBLE NULL DEFAULT 0,
  `Note` TEXT NULL,
  `CompanyID` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `Approved` SMALLINT NULL DEFAULT 0,
  `Completed` VARCHAR(100) NULL,
  `UniversalDateTime` VARCHAR(30) NULL,
  `TimeZone` VARCHAR(100) NULL,
  `TotalBeforeDisc` DOUBLE NULL DEFAULT 0,
  `DiscPer` DOUBLE NULL DEFAULT 0,
  `DiscPerAmt` DOUBLE NULL DEFAULT 0,
  `DiscBaht` DOUBLE NULL DEFAULT 0,
  `ApprovedDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `Position` (
  `PositionName` VARCHAR(200) NULL,
  `PositionCode` VARCHAR(100) NULL,
  `PositionLevel` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `product` (
  `ItemCode` VARCHAR(100) NULL,
  `ClassCode` VARCHAR(100) NULL,
  `CategoryCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `ProductGroup` (
  `GroupCode` VARCHAR(100) NULL,
  `GroupDesc` VARCHAR(200) NULL,
  `CompanyID` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `ProductGroupDetail` (
  `GroupCode` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `ClassCode` VARCHAR(100) NULL,
  `Approved` SMALLINT NULL DEFAULT 0,
  `IsCancel` SMALLINT NULL DEFAULT 0,
  `CategoryCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `PromEffective` (
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL,
  `AccPointPromByItem` DOUBLE NULL DEFAULT 0,
  `AccPointPromByGroup` DOUBLE NULL DEFAULT 0,
  `AccPurPromByItem` VARCHAR(100) NULL,
  `AccPurPromByGroup` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `PromExclude` (
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `CreatedDate` VARCHAR(30) NULL,
  `CustName` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `PromGroup` (
  `GroupDesc` VARCHAR(200) NULL,
  `GroupCode` VARCHAR(100) NULL,
  `MinimumSKU` SMALLINT NULL DEFAULT 0,
  `BigUnit` SMALLINT NULL DEFAULT 0,
  `EqualPackSize` SMALLINT NULL DEFAULT 0,
  `AllItem` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `PromGroupItem` (
  `GroupCode` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `MinimumOrder` VARCHAR(100) NULL,
  `PromGroupItem` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `PromGroupItemView` (
  `BigUnit` SMALLINT NULL DEFAULT 0,
  `GroupCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `PromHeader` (
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `PromDesc` VARCHAR(200) NULL,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL,
  `Alway` SMALLINT NULL DEFAULT 0,
  `Priority` SMALLINT NULL DEFAULT 0,
  `Note` TEXT NULL,
  `Approved` SMALLINT NULL DEFAULT 0,
  `CreatedDate` VARCHAR(30) NULL,
  `BudgetCode` VARCHAR(100) NULL,
  `AccountCode` VARCHAR(100) NULL,
  `SubAccountCode` VARCHAR(100) NULL,
  `CostCenterCode` VARCHAR(100) NULL,
  `UseAlway` VARCHAR(100) NULL,
  `UseStartDate` VARCHAR(30) NULL,
  `UseEndDate` VARCHAR(30) NULL,
  `Ordering` SMALLINT NULL DEFAULT 0,
  `TargetQty` DOUBLE NULL DEFAULT 0,
  `TargetAmt` DOUBLE NULL DEFAULT 0,
  `ActualQty` DOUBLE NULL DEFAULT 0,
  `ActualAmt` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `PromItem` (
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `PromCode` VARCHAR(100) NULL,
  `BreakBy` VARCHAR(100) NULL,
  `DiscFor` VARCHAR(100) NULL,
  `PerPC` SMALLINT NULL DEFAULT 0,
  `CustNo` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `GroupCode` VARCHAR(100) NULL,
  `DocDate` VARCHAR(30) NULL,
  `TransacType` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `PromOfBranch` (
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `PromPeriod` (
  `PeriodID` VARCHAR(100) NULL,
  `PeriodDesc` VARCHAR(200) NULL,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL,
  `AccPointPromByItem` DOUBLE NULL DEFAULT 0,
  `AccPointPromByGroup` DOUBLE NULL DEFAULT 0,
  `AccPurPromByItem` VARCHAR(100) NULL,
  `AccPurPromByGroup` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `PromProperty` (
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `TableCode` VARCHAR(100) NULL,
  `DataCode` VARCHAR(100) NULL,
  `CreatedDate` VARCHAR(30) NULL,
  `Priority` SMALLINT NULL DEFAULT 0,
  `Alway` SMALLINT NULL DEFAULT 0,
  `Ordering` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `PromStep` (
  `FreeItemCode1` VARCHAR(100) NULL,
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `PromCode` VARCHAR(100) NULL,
  `Step` SMALLINT NULL DEFAULT 0,
  `BreakQty` DOUBLE NULL DEFAULT 0,
  `BreakUnitCode` VARCHAR(100) NULL,
  `BreakUnitFactor` DOUBLE NULL DEFAULT 0,
  `BreakAmt` DOUBLE NULL DEFAULT 0,
  `DiscPerLevel1` DOUBLE NULL DEFAULT 0,
  `DiscPerLevel2` DOUBLE NULL DEFAULT 0,
  `DiscPerLevel3` DOUBLE NULL DEFAULT 0,
  `DiscBaht` DOUBLE NULL DEFAULT 0,
  `FreeQty1` DOUBLE NULL DEFAULT 0,
  `FreeUnitCode1` VARCHAR(100) NULL,
  `FreeUnitFactor1` DOUBLE NULL DEFAULT 0,
  `FreeItemCode2` VARCHAR(100) NULL,
  `FreeQty2` DOUBLE NULL DEFAULT 0,
  `FreeUnitCode2` VARCHAR(100) NULL,
  `FreeUnitFactor2` DOUBLE NULL DEFAULT 0,
  `FreeItemCode3` VARCHAR(100) NULL,
  `FreeQty3` DOUBLE NULL DEFAULT 0,
  `FreeUnitCode3` VARCHAR(100) NULL,
  `FreeUnitFactor3` DOUBLE NULL DEFAULT 0,
  `FreeItemCode4` VARCHAR(100) NULL,
  `FreeQty4` DOUBLE NULL DEFAULT 0,
  `FreeUnitCode4` VARCHAR(100) NULL,
  `FreeUnitFactor4` DOUBLE NULL DEFAULT 0,
  `Point` DOUBLE NULL DEFAULT 0,
  `GLAccount1` VARCHAR(100) NULL,
  `GLAccount2` VARCHAR(100) NULL,
  `GLAccount3` VARCHAR(100) NULL,
  `GLAccount4` VARCHAR(100) NULL,
  `FreeGroup` VARCHAR(100) NULL,
  `Free4Item` VARCHAR(100) NULL,
  `Alway` SMALLINT NULL DEFAULT 0,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `Province` (
  `ProvDesc` VARCHAR(200) NULL,
  `ProvCode` VARCHAR(100) NULL,
  `AreaCode` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `Purchase` (
  `Qty` DOUBLE NULL DEFAULT 0,
  `Amount` DOUBLE NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `ItemDisc` DOUBLE NULL DEFAULT 0,
  `DiscPerAmt` DOUBLE NULL DEFAULT 0,
  `DiscBaht` DOUBLE NULL DEFAULT 0,
  `DiscLevel1` VARCHAR(100) NULL,
  `DiscLevel2` VARCHAR(100) NULL,
  `DiscLevel3` VARCHAR(100) NULL,
  `ItemPoint` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `Range` (
  `RangeCode` VARCHAR(100) NULL,
  `RangeSeq` SMALLINT NULL DEFAULT 0,
  `RangeStart` VARCHAR(100) NULL,
  `RangeEnd` VARCHAR(100) NULL,
  `RangeName` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `Reason` (
  `ReasonDesc` VARCHAR(200) NULL,
  `ReasonCode` VARCHAR(100) NULL,
  `ReasonType` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `RefundDetail` (
  `RefundNo` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `RefundQty` DOUBLE NULL DEFAULT 0,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `UnitCode` VARCHAR(100) NULL,
  `Price` DOUBLE NULL DEFAULT 0,
  `Amount` DOUBLE NULL DEFAULT 0,
  `VatAmount` DOUBLE NULL DEFAULT 0,
  `RTypeCode` VARCHAR(100) NULL,
  `PackSize` SMALLINT NULL DEFAULT 0,
  `NetAmount` DOUBLE NULL DEFAULT 0,
  `ReturnedQty` DOUBLE NULL DEFAULT 0,
  `AvgDiscPerAmt` DOUBLE NULL DEFAULT 0,
  `AvgDiscBaht` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `RefundHeader` (
  `CustNo` VARCHAR(100) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `RefundNo` VARCHAR(100) NULL,
  `RefundDate` VARCHAR(30) NULL,
  `InvNumber` VARCHAR(100) NULL,
  `TotalAmount` DOUBLE NULL DEFAULT 0,
  `VatTotal` DOUBLE NULL DEFAULT 0,
  `NetTotal` DOUBLE NULL DEFAULT 0,
  `RefundStatus` VARCHAR(10) NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `PickDate` VARCHAR(30) NULL,
  `VanNo` VARCHAR(100) NULL,
  `VatType` VARCHAR(100) NULL,
  `Note` TEXT NULL,
  `Export` SMALLINT NULL DEFAULT 0,
  `BranchCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Region` (
  `RegionDesc` VARCHAR(200) NULL,
  `RegionCode` VARCHAR(100) NULL,
  `CompanyID` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `ReqDetail` (
  `ReqNo` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `PackSize` SMALLINT NULL DEFAULT 0,
  `OnhandQty` DOUBLE NULL DEFAULT 0,
  `RequestQty` DOUBLE NULL DEFAULT 0,
  `RequestUnitCode` VARCHAR(100) NULL,
  `RequestUnitFactor` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `ReserveDetail` (
  `DocNo` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `IsFree` SMALLINT NULL DEFAULT 0,
  `Qty` DOUBLE NULL DEFAULT 0,
  `UnitCode` VARCHAR(100) NULL,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `MixCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `ReserveHeader` (
  `DocNo` VARCHAR(100) NULL,
  `DocDate` VARCHAR(30) NULL,
  `DocTime` VARCHAR(8) NULL,
  `ShipDayOfWeek` VARCHAR(100) NULL,
  `OutPlan` VARCHAR(100) NULL,
  `ShipDate` VARCHAR(30) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `DocStatus` VARCHAR(10) NULL,
  `Note` TEXT NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `SatelliteTime` VARCHAR(8) NULL,
  `CompanyID` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `Flag1` VARCHAR(100) NULL,
  `Export` SMALLINT NULL DEFAULT 0,
  `CreatedDate` VARCHAR(30) NULL,
  `Document_Modified` VARCHAR(30) NULL,
  `UniversalDateTime` VARCHAR(30) NULL,
  `TimeZone` VARCHAR(100) NULL,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `Reward` (
  `RewardName` VARCHAR(200) NULL,
  `RewardCode` VARCHAR(100) NULL,
  `Point` DOUBLE NULL DEFAULT 0,
  `Amount` DOUBLE NULL DEFAULT 0,
  `Alway` SMALLINT NULL DEFAULT 0,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL,
  `Active` SMALLINT NULL DEFAULT 0,
  `CreatedDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `RewardDetail` (
  `RewardNo` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `Point` DOUBLE NULL DEFAULT 0,
  `Qty` DOUBLE NULL DEFAULT 0,
  `UnitCode` VARCHAR(100) NULL,
  `UnitFactor` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `RewardHeader` (
  `RewardNo` VARCHAR(100) NULL,
  `RewardName` VARCHAR(200) NULL,
  `Alway` SMALLINT NULL DEFAULT 0,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL,
  `Approved` SMALLINT NULL DEFAULT 0,
  `CreatedDate` VARCHAR(30) NULL,
  `Note` TEXT NULL,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `RewardPeriod` (
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL,
  `PromotionNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `RewardPromDetail` (
  `PromotionNo` VARCHAR(100) NULL,
  `RewardCode` VARCHAR(100) NULL,
  `Point` DOUBLE NULL DEFAULT 0,
  `Qty` DOUBLE NULL DEFAULT 0,
  `UnitName` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `RewardPromHeader` (
  `PromotionNo` VARCHAR(100) NULL,
  `PromotionDesc` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `RewardTransDetail` (
  `SalesNo` VARCHAR(100) NULL,
  `DocNo` VARCHAR(100) NULL,
  `RewardNo` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `UsePoint` DOUBLE NULL DEFAULT 0,
  `Point` DOUBLE NULL DEFAULT 0,
  `Qty` DOUBLE NULL DEFAULT 0,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `PointByPromType` VARCHAR(100) NULL,
  `PointByPromNo` VARCHAR(100) NULL,
  `UnitCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `RewardTransHeader` (
  `SalesNo` VARCHAR(100) NULL,
  `DocNo` VARCHAR(100) NULL,
  `DocDate` VARCHAR(30) NULL,
  `DocTime` VARCHAR(8) NULL,
  `CustNo` VARCHAR(100) NULL,
  `TotalUsePoint` DOUBLE NULL DEFAULT 0,
  `DocStatus` VARCHAR(10) NULL,
  `Note` TEXT NULL,
  `PointByPromType` VARCHAR(100) NULL,
  `PointByPromNo` VARCHAR(100) NULL,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `Route` (
  `RouteDesc` VARCHAR(200) NULL,
  `RouteNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `RouteInfo` (
  `RouteNo` VARCHAR(100) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `WhsCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `RouteProduct` (
  `RouteNo` VARCHAR(100) NULL,
  `ClassCode` VARCHAR(100) NULL,
  `CategoryCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `RunningNumber` (
  `Customer_Auto_Running` VARCHAR(100) NULL,
  `TransacNo` VARCHAR(100) NULL,
  `IRNo` VARCHAR(100) NULL,
  `ToVanNo` VARCHAR(100) NULL,
  `ReturnNo` VARCHAR(100) NULL,
  `AdjustNo` VARCHAR(100) NULL,
  `TrnNo` VARCHAR(100) NULL,
  `AdjTakeNo` VARCHAR(100) NULL,
  `ReceivedSuppNo` VARCHAR(100) NULL,
  `ReturnSuppNo` VARCHAR(100) NULL,
  `IRFormat` VARCHAR(100) NULL,
  `ToVanFormat` VARCHAR(100) NULL,
  `ReturnFormat` VARCHAR(100) NULL,
  `TrnFormat` VARCHAR(100) NULL,
  `CNFormat` VARCHAR(100) NULL,
  `CNNo` VARCHAR(100) NULL,
  `AdjustFormat` VARCHAR(100) NULL,
  `AdjTakeFormat` VARCHAR(100) NULL,
  `ReceivedSuppFormat` VARCHAR(100) NULL,
  `ReturnSuppFormat` VARCHAR(100) NULL,
  `InvoiceFormat` VARCHAR(100) NULL,
  `InvoiceNo` VARCHAR(100) NULL,
  `POFormat` VARCHAR(100) NULL,
  `PONo` VARCHAR(100) NULL,
  `TempInvFormat` VARCHAR(100) NULL,
  `TempInvNo` VARCHAR(100) NULL,
  `TempCNFormat` VARCHAR(100) NULL,
  `TempCNNo` VARCHAR(100) NULL,
  `TransportFormat` VARCHAR(100) NULL,
  `TransportNo` VARCHAR(100) NULL,
  `PaymentFormat` VARCHAR(100) NULL,
  `PaymentNo` VARCHAR(100) NULL,
  `TempPaymentFormat` VARCHAR(100) NULL,
  `TempPaymentNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Sales` (
  `SalesNo` VARCHAR(100) NULL,
  `GroupCode` VARCHAR(100) NULL,
  `SalesName` VARCHAR(200) NULL,
  `VanNo` VARCHAR(100) NULL,
  `PaymentCode` VARCHAR(100) NULL,
  `OrderFormat` VARCHAR(100) NULL,
  `OrderNo` VARCHAR(100) NULL,
  `RefundFormat` VARCHAR(100) NULL,
  `RefundNo` VARCHAR(100) NULL,
  `ReqFormat` VARCHAR(100) NULL,
  `ReqNo` VARCHAR(100) NULL,
  `CountFormat` VARCHAR(100) NULL,
  `CountNo` VARCHAR(100) NULL,
  `RewardFormat` VARCHAR(100) NULL,
  `RewardNo` VARCHAR(100) NULL,
  `PaymentFormat` VARCHAR(100) NULL,
  `PaymentNo` VARCHAR(100) NULL,
  `POrderFormat` VARCHAR(100) NULL,
  `POrderNo` VARCHAR(100) NULL,
  `BuyBottleFormat` VARCHAR(100) NULL,
  `BuyBottleNo` VARCHAR(100) NULL,
  `CaseInsuranceFormat` VARCHAR(100) NULL,
  `CaseInsuranceNo` VARCHAR(100) NULL,
  `CaseRefundFormat` VARCHAR(100) NULL,
  `CaseRefundNo` VARCHAR(100) NULL,
  `TempInvFormat` VARCHAR(100) NULL,
  `TempInvNo` VARCHAR(100) NULL,
  `TransferFormat` VARCHAR(100) NULL,
  `TransferNo` VARCHAR(100) NULL,
  `InvoiceTBFormat` VARCHAR(100) NULL,
  `InvoiceTBNo` VARCHAR(100) NULL,
  `InvCRTBFormat` VARCHAR(100) NULL,
  `InvCRTBNo` VARCHAR(100) NULL,
  `ReturnTBFormat` VARCHAR(100) NULL,
  `ReturnTBNo` VARCHAR(100) NULL,
  `ExchangeFormat` VARCHAR(100) NULL,
  `ExchangeNo` VARCHAR(100) NULL,
  `CustStockFormat` VARCHAR(100) NULL,
  `CustStockNo` VARCHAR(100) NULL,
  `SurveyFormat` VARCHAR(100) NULL,
  `SurveyNo` VARCHAR(100) NULL,
  `Passwd` VARCHAR(100) NULL,
  `CompanyID` VARCHAR(100) NULL,
  `SupNo` VARCHAR(100) NULL,
  `WhsCode` VARCHAR(100) NULL,
  `OrderType` VARCHAR(100) NULL,
  `ItemDisc` DOUBLE NULL DEFAULT 0,
  `GroupDisc` DOUBLE NULL DEFAULT 0,
  `CustDisc` DOUBLE NULL DEFAULT 0,
  `ShopTypeDisc` DOUBLE NULL DEFAULT 0,
  `UseGPS` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `PaymentTBFormat` VARCHAR(100) NULL,
  `PaymentTBNo` VARCHAR(100) NULL,
  `CustBillingFormat` VARCHAR(100) NULL,
  `CustBillingNo` VARCHAR(100) NULL,
  `CustBillingTBFormat` VARCHAR(100) NULL,
  `CustBillingTBNo` VARCHAR(100) NULL,
  `SalesInvoiceFormat` VARCHAR(100) NULL,
  `SalesInvoiceNo` VARCHAR(100) NULL,
  `PriceRequest` SMALLINT NULL DEFAULT 0,
  `Active` SMALLINT NULL DEFAULT 0,
  `GPSAutoApproved` VARCHAR(100) NULL,
  `PrefixCode` VARCHAR(100) NULL,
  `Volume` DOUBLE NULL DEFAULT 0,
  `Exported` VARCHAR(100) NULL,
  `ExportedDate` VARCHAR(30) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `Approved` SMALLINT NULL DEFAULT 0,
  `IsCancel` SMALLINT NULL DEFAULT 0,
  `PositionLevel` SMALLINT NULL DEFAULT 0,
  `EmpCode` VARCHAR(100) NULL,
  `CountDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `SalesArea` (
  `AreaCode` VARCHAR(100) NULL,
  `AreaDesc` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `SalesOrderHistory` (
  `SalesNo` VARCHAR(100) NULL,
  `YearMonth` VARCHAR(30) NULL,
  `TargetType` VARCHAR(100) NULL,
  `TargetCode` VARCHAR(100) NULL,
  `TargetQty` DOUBLE NULL DEFAULT 0,
  `ActualQty` DOUBLE NULL DEFAULT 0,
  `TargetAmt` DOUBLE NULL DEFAULT 0,
  `ActualAmt` DOUBLE NULL DEFAULT 0,
  `Progressive` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `salesplan` (
  `CustNo` VARCHAR(100) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `VisitDate` VARCHAR(30) NULL,
  `Visit` SMALLINT NULL DEFAULT 0,
  `VisitReason1` VARCHAR(100) NULL,
  `PlanDate` VARCHAR(30) NULL,
  `VisitReason2` VARCHAR(100) NULL,
  `VisitReason3` VARCHAR(100) NULL,
  `VisitReason4` VARCHAR(100) NULL,
  `VisitReason5` VARCHAR(100) NULL,
  `VisitReason6` VARCHAR(100) NULL,
  `VisitReason7` VARCHAR(100) NULL,
  `VisitReason8` VARCHAR(100) NULL,
  `VisitReason9` VARCHAR(100) NULL,
  `VisitReason10` VARCHAR(100) NULL,
  `ReasonCode` VARCHAR(100) NULL,
  `ReasonDesc` VARCHAR(200) NULL,
  `last_modified` DATETIME NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `CustOneTime_DocNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `SalesPlan_Tran` (
  `PlanDate` VARCHAR(30) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `Visit` SMALLINT NULL DEFAULT 0,
  `VisitDate` VARCHAR(30) NULL,
  `VisitReason1` VARCHAR(100) NULL,
  `VisitReason2` VARCHAR(100) NULL,
  `VisitReason3` VARCHAR(100) NULL,
  `VisitReason4` VARCHAR(100) NULL,
  `VisitReason5` VARCHAR(100) NULL,
  `VisitReason6` VARCHAR(100) NULL,
  `VisitReason7` VARCHAR(100) NULL,
  `VisitReason8` VARCHAR(100) NULL,
  `VisitReason9` VARCHAR(100) NULL,
  `VisitReason10` VARCHAR(100) NULL,
  `ReasonCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `SalesProduct` (
  `SalesNo` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `ShopType` (
  `ShopTypeCode` VARCHAR(100) NULL,
  `GroupCode` VARCHAR(100) NULL,
  `status` SMALLINT NULL DEFAULT 0,
  `CustNo` VARCHAR(100) NULL,
  `ShopTypeName` VARCHAR(200) NULL,
  `DiscSeq` VARCHAR(100) NULL,
  `DiscPromByItem1` VARCHAR(100) NULL,
  `DiscPromByItem2` VARCHAR(100) NULL,
  `DiscPromByItem3` VARCHAR(100) NULL,
  `DiscPromByGroup1` VARCHAR(100) NULL,
  `DiscPromByGroup2` VARCHAR(100) NULL,
  `DiscPromByGroup3` VARCHAR(100) NULL,
  `FreeItemPromByItem1` VARCHAR(100) NULL,
  `FreeItemPromByItem2` VARCHAR(100) NULL,
  `FreeItemPromByItem3` VARCHAR(100) NULL,
  `FreeItemPromByGroup1` VARCHAR(100) NULL,
  `FreeItemPromByGroup2` VARCHAR(100) NULL,
  `FreeItemPromByGroup3` VARCHAR(100) NULL,
  `DirectShipPromByItem1` VARCHAR(100) NULL,
  `DirectShipPromByItem2` VARCHAR(100) NULL,
  `DirectShipPromByItem3` VARCHAR(100) NULL,
  `DirectShipPromByGroup1` VARCHAR(100) NULL,
  `DirectShipPromByGroup2` VARCHAR(100) NULL,
  `DirectShipPromByGroup3` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `Signature` (
  `SalesNo` VARCHAR(100) NULL,
  `DocNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `SignDate` VARCHAR(30) NULL,
  `Signature` TEXT NULL,
  `CompanyID` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `StockOnVan` (
  `VanNo` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `OnhandQty` DOUBLE NULL DEFAULT 0,
  `DamageQty` DOUBLE NULL DEFAULT 0,
  `BFQty` DOUBLE NULL DEFAULT 0,
  `BranchCode` VARCHAR(100) NULL,
  `PackSize` SMALLINT NULL DEFAULT 0,
  `OnhandAmt` DOUBLE NULL DEFAULT 0,
  `BFAmt` DOUBLE NULL DEFAULT 0,
  `NetCost` DOUBLE NULL DEFAULT 0,
  `MinStock` DOUBLE NULL DEFAULT 0,
  `MaxStock` DOUBLE NULL DEFAULT 0,
  `BuyBackQty` DOUBLE NULL DEFAULT 0,
  `ClassCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Supervisor` (
  `SupNo` VARCHAR(100) NULL,
  `SupName` VARCHAR(200) NULL,
  `ManagerNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `supplier` (
  `suppcode` VARCHAR(100) NULL,
  `SuppName` VARCHAR(200) NULL,
  `Addr1` VARCHAR(200) NULL,
  `Addr2` VARCHAR(200) NULL,
  `Tel` VARCHAR(100) NULL,
  `Fax` VARCHAR(100) NULL,
  `Website` VARCHAR(100) NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `Person1` VARCHAR(100) NULL,
  `Person2` VARCHAR(100) NULL,
  `Person3` VARCHAR(100) NULL,
  `Person4` VARCHAR(100) NULL,
  `LinkMap` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `SurveyMasterDetail` (
  `SetNo` VARCHAR(100) NULL,
  `QuesNo` SMALLINT NULL DEFAULT 0,
  `QuesDesc` TEXT NULL,
  `AnsType` VARCHAR(100) NULL,
  `Choice1` VARCHAR(100) NULL,
  `Choice2` VARCHAR(100) NULL,
  `Choice3` VARCHAR(100) NULL,
  `Choice4` VARCHAR(100) NULL,
  `Choice5` VARCHAR(100) NULL,
  `Choice6` VARCHAR(100) NULL,
  `Choice7` VARCHAR(100) NULL,
  `Choice8` VARCHAR(100) NULL,
  `Choice9` VARCHAR(100) NULL,
  `Choice10` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `SurveyMasterHeader` (
  `SetNo` VARCHAR(100) NULL,
  `SetDesc` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `SurveyTransac` (
  `CustNo` VARCHAR(100) NULL,
  `SurveyDate` VARCHAR(30) NULL,
  `SetNo` VARCHAR(100) NULL,
  `QuesNo` SMALLINT NULL DEFAULT 0,
  `AnswerDesc` TEXT NULL,
  `AnswerYesNo` VARCHAR(100) NULL,
  `AnswerChoice1` VARCHAR(100) NULL,
  `AnswerChoice2` VARCHAR(100) NULL,
  `AnswerChoice3` VARCHAR(100) NULL,
  `AnswerChoice4` VARCHAR(100) NULL,
  `AnswerChoice5` VARCHAR(100) NULL,
  `AnswerChoice6` VARCHAR(100) NULL,
  `AnswerChoice7` VARCHAR(100) NULL,
  `AnswerChoice8` VARCHAR(100) NULL,
  `AnswerChoice9` VARCHAR(100) NULL,
  `AnswerChoice10` VARCHAR(100) NULL,
  `SalesNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `SyncStat` (
  `UserName` VARCHAR(200) NULL,
  `TableName` VARCHAR(200) NULL,
  `SyncDate` VARCHAR(30) NULL,
  `SyncType` VARCHAR(100) NULL,
  `warnings` VARCHAR(100) NULL,
  `errors` VARCHAR(100) NULL,
  `fetched_rows` VARCHAR(100) NULL,
  `deleted_rows` VARCHAR(100) NULL,
  `filtered_rows` VARCHAR(100) NULL,
  `inserted_rows` VARCHAR(100) NULL,
  `updated_rows` VARCHAR(100) NULL,
  `conflicted_inserts` VARCHAR(100) NULL,
  `conflicted_deletes` VARCHAR(100) NULL,
  `conflicted_updates` VARCHAR(100) NULL,
  `ignored_inserts` VARCHAR(100) NULL,
  `ignored_deletes` VARCHAR(100) NULL,
  `ignored_updates` VARCHAR(100) NULL,
  `bytes` VARCHAR(100) NULL,
  `deadlocks` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Target` (
  `salesno` VARCHAR(100) NULL,
  `yearmonth` VARCHAR(30) NULL,
  `targettype` VARCHAR(100) NULL,
  `targetcode` VARCHAR(100) NULL,
  `targetqty` DOUBLE NULL DEFAULT 0,
  `targetamt` DOUBLE NULL DEFAULT 0,
  `targetpoint` DOUBLE NULL DEFAULT 0,
  `TargetUnit` VARCHAR(100) NULL,
  `TargetUnitFactor` DOUBLE NULL DEFAULT 0,
  `ActualQty` DOUBLE NULL DEFAULT 0,
  `ActualAmt` DOUBLE NULL DEFAULT 0,
  `ActualPoint` DOUBLE NULL DEFAULT 0,
  `ActualUnit` VARCHAR(100) NULL,
  `ActualUnitFactor` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `temp_comboset` (
  `orderno` VARCHAR(100) NULL,
  `supersku` VARCHAR(100) NULL,
  `orderqty` DOUBLE NULL DEFAULT 0,
  `orderqtycs` DOUBLE NULL DEFAULT 0,
  `useqty` DOUBLE NULL DEFAULT 0,
  `useqtycs` DOUBLE NULL DEFAULT 0,
  `balanceqty` DOUBLE NULL DEFAULT 0,
  `balanceqtycs` DOUBLE NULL DEFAULT 0,
  `DocNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `temp_comboset_list` (
  `orderno` VARCHAR(100) NULL,
  `supersku` VARCHAR(100) NULL,
  `itemcode` VARCHAR(100) NULL,
  `defaultunitfactor` DOUBLE NULL DEFAULT 0,
  `orderqty` DOUBLE NULL DEFAULT 0,
  `orderqtycs` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `temp_supersku` (
  `orderqty` DOUBLE NULL DEFAULT 0,
  `orderqtycs` DOUBLE NULL DEFAULT 0,
  `groupcode` VARCHAR(100) NULL,
  `rounds` SMALLINT NULL DEFAULT 0,
  `supersku` VARCHAR(100) NULL,
  `MinimumOrder` VARCHAR(100) NULL,
  `qtyperset` DOUBLE NULL DEFAULT 0,
  `bigunit` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `temp_supersku_group` (
  `GroupCode` VARCHAR(100) NULL,
  `SuperSKU` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `OrderQty` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `Transac_Detail_Coupon` (
  `Seq` SMALLINT NULL DEFAULT 0,
  `CouponCode` VARCHAR(100) NULL,
  `CouponQty` DOUBLE NULL DEFAULT 0,
  `Value` DOUBLE NULL DEFAULT 0,
  `Amount` DOUBLE NULL DEFAULT 0,
  `DocNo` VARCHAR(100) NULL,
  `TransacType` VARCHAR(100) NULL,
  `OrderType` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `transac_detail_discount` (
  `discounttype` VARCHAR(100) NULL,
  `docno` VARCHAR(100) NULL,
  `doctype` VARCHAR(100) NULL,
  `DiscountAmount` DOUBLE NULL DEFAULT 0,
  `Code` VARCHAR(100) NULL,
  `DiscountAmountBaht` DOUBLE NULL DEFAULT 0,
  `QtyActived` DOUBLE NULL DEFAULT 0,
  `DiscountNo` VARCHAR(100) NULL,
  `DiscountCode` VARCHAR(100) NULL,
  `DiscountStep` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `TransMoneyDetail` (
  `DocNo` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `InvNo` VARCHAR(100) NULL,
  `InvDate` VARCHAR(30) NULL,
  `NetAmt` DOUBLE NULL DEFAULT 0,
  `TransferAmt` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `TransMoneyHeader` (
  `DocNo` VARCHAR(100) NULL,
  `DocDate` VARCHAR(30) NULL,
  `DocTime` VARCHAR(8) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `TransferNo` VARCHAR(100) NULL,
  `TransferDate` VARCHAR(30) NULL,
  `BankCode` VARCHAR(100) NULL,
  `NetTotal` DOUBLE NULL DEFAULT 0,
  `TransferTotal` DOUBLE NULL DEFAULT 0,
  `DocStatus` VARCHAR(10) NULL,
  `last_modified` DATETIME NULL,
  `Note` TEXT NULL,
  `PaymentCode` VARCHAR(100) NULL,
  `Export` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `transport` (
  `description` TEXT NULL,
  `type` VARCHAR(100) NULL,
  `code` VARCHAR(100) NULL,
  `addr1` VARCHAR(200) NULL,
  `addr2` VARCHAR(200) NULL,
  `contact1` VARCHAR(100) NULL,
  `contact2` VARCHAR(100) NULL,
  `tel` VARCHAR(100) NULL,
  `taxid` VARCHAR(100) NULL,
  `taxbranchid` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `transportdetail` (
  `refdocno` VARCHAR(100) NULL,
  `shipdate` VARCHAR(30) NULL,
  `docno` VARCHAR(100) NULL,
  `shiptime` VARCHAR(8) NULL,
  `note` TEXT NULL,
  `transactype2` VARCHAR(100) NULL,
  `isfree` SMALLINT NULL DEFAULT 0,
  `itemcode` VARCHAR(100) NULL,
  `itemdesc` TEXT NULL,
  `unitname` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `transportheader` (
  `transportcode` VARCHAR(100) NULL,
  `docno` VARCHAR(100) NULL,
  `docdate` VARCHAR(30) NULL,
  `doctime` VARCHAR(8) NULL,
  `docstatus` VARCHAR(10) NULL,
  `cartype1` VARCHAR(100) NULL,
  `qty1` DOUBLE NULL DEFAULT 0,
  `price1` DOUBLE NULL DEFAULT 0,
  `amount1` DOUBLE NULL DEFAULT 0,
  `cartype2` VARCHAR(100) NULL,
  `qty2` DOUBLE NULL DEFAULT 0,
  `price2` DOUBLE NULL DEFAULT 0,
  `amount2` DOUBLE NULL DEFAULT 0,
  `cartype3` VARCHAR(100) NULL,
  `qty3` DOUBLE NULL DEFAULT 0,
  `price3` DOUBLE NULL DEFAULT 0,
  `amount3` DOUBLE NULL DEFAULT 0,
  `driver` VARCHAR(100) NULL,
  `porter` VARCHAR(100) NULL,
  `factorycode` VARCHAR(100) NULL,
  `pickupdate` VARCHAR(30) NULL,
  `pickuptime` VARCHAR(8) NULL,
  `note` TEXT NULL,
  `finishdate` VARCHAR(30) NULL,
  `finishtime` VARCHAR(8) NULL,
  `companyid` VARCHAR(100) NULL,
  `branchcode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `TripGroup` (
  `GroupCode` VARCHAR(100) NULL,
  `ShopTypeCode` VARCHAR(100) NULL,
  `status` SMALLINT NULL DEFAULT 0,
  `CustNo` VARCHAR(100) NULL,
  `GroupName` VARCHAR(200) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `TripGroupMember` (
  `GroupCode` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `SeqNo` SMALLINT NULL DEFAULT 0,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `TripSchedule` (
  `SalesNo` VARCHAR(100) NULL,
  `GroupCode` VARCHAR(100) NULL,
  `VisitDate` VARCHAR(30) NULL,
  `custno` VARCHAR(100) NULL,
  `last_modified` DATETIME NULL,
  `TripSchedule` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Unit` (
  `UnitName` VARCHAR(200) NULL,
  `UnitCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `UnitOfGroup` (
  `GroupCode` VARCHAR(100) NULL,
  `UnitCode` VARCHAR(100) NULL,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `UnitPrice` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `UnitOfItem` (
  `UnitPrice` DOUBLE NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `UnitCode` VARCHAR(100) NULL,
  `UnitStatus` VARCHAR(10) NULL,
  `Barcode` VARCHAR(100) NULL,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `UnitCost` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `Van` (
  `IsWarehouse` SMALLINT NULL DEFAULT 0,
  `WHCode` VARCHAR(100) NULL,
  `VanNo` VARCHAR(100) NULL,
  `VanDesc` VARCHAR(200) NULL,
  `Volume` DOUBLE NULL DEFAULT 0,
  `OnhandQty` DOUBLE NULL DEFAULT 0,
  `DamageQty` DOUBLE NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `ItemDesc` TEXT NULL,
  `CarLicense` VARCHAR(100) NULL,
  `CompanyID` VARCHAR(100) NULL,
  `branchCode` VARCHAR(100) NULL,
  `vandd` VARCHAR(100) NULL,
  `PrefixCode` VARCHAR(100) NULL,
  `IsUpdateStock` VARCHAR(100) NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `Contact1` VARCHAR(100) NULL,
  `Position1` VARCHAR(100) NULL,
  `Tel1` VARCHAR(100) NULL,
  `Email1` VARCHAR(100) NULL,
  `Contact2` VARCHAR(100) NULL,
  `Position2` VARCHAR(100) NULL,
  `Tel2` VARCHAR(100) NULL,
  `Email2` VARCHAR(100) NULL,
  `Contact3` VARCHAR(100) NULL,
  `Position3` VARCHAR(100) NULL,
  `Tel3` VARCHAR(100) NULL,
  `Email3` VARCHAR(100) NULL,
  `Contact4` VARCHAR(100) NULL,
  `Position4` VARCHAR(100) NULL,
  `Tel4` VARCHAR(100) NULL,
  `Email4` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Vann` (
  `VanNo` VARCHAR(100) NULL,
  `VanDesc` VARCHAR(200) NULL,
  `CarLicense` VARCHAR(100) NULL,
  `CompanyID` VARCHAR(100) NULL,
  `Volume` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `vGISCustomer` (
  `CustNo` VARCHAR(100) NULL,
  `CustName` VARCHAR(200) NULL,
  `NetSales` VARCHAR(100) NULL,
  `Lagitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `AreaCode` VARCHAR(100) NULL,
  `AreaName` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `View_CustomerVolume` (
  `NetTotal` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `View_CustShopType` (
  `RegionCode` VARCHAR(100) NULL,
  `ShopTypeCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Warehouse` (
  `WhsCode` VARCHAR(100) NULL,
  `WhsDesc` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `WorkingTime` (
  `SalesNo` VARCHAR(100) NULL,
  `WorkDate` VARCHAR(30) NULL,
  `TimeIn` VARCHAR(100) NULL,
  `TimeOut` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `Task1` VARCHAR(100) NULL,
  `Task2` VARCHAR(100) NULL,
  `Task3` VARCHAR(100) NULL,
  `Task4` VARCHAR(100) NULL,
  `Task5` VARCHAR(100) NULL,
  `Task6` VARCHAR(100) NULL,
  `Task7` VARCHAR(100) NULL,
  `Task8` VARCHAR(100) NULL,
  `Task9` VARCHAR(100) NULL,
  `Task10` VARCHAR(100) NULL,
  `Task11` VARCHAR(100) NULL,
  `IsVerify` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL,
  `Latitude` VARCHAR(100) NULL,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `YearMonthBySales` (
  `SalesNo` VARCHAR(100) NULL
);

-- Columns that these classes read beside those of the blocks above.
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Paytype` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `BusinessType` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `OneTime` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Addr1` VARCHAR(200) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Tumbol` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `AmphurCode` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `ProvCode` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Postcode` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Term` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Addr2` VARCHAR(200) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `AreaCode` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `GroupCode` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Phone` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `email` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Limit` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `TaxID` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `TaxBranchID` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `shoptypecode` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Balance` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Status` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Value1` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Value2` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Value3` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `TemporaryBill` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `CompanyID` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `BranchCode` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `RegionCode` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Contact1` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Contact2` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Latitude` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Longtitude` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `OnhandPoint` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `TotalSalesAmt` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `IsImage` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Exported` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `ExportedDate` VARCHAR(30) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `RouteNo` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `SalesNo` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `InvDate` VARCHAR(30) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `InvNumber` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `PriceListNo` VARCHAR(100) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `SeqNo` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `ShortName` VARCHAR(200) NULL;
ALTER TABLE `Customer` ADD COLUMN IF NOT EXISTS `Customer` VARCHAR(100) NULL;
ALTER TABLE `CustStockDetail` ADD COLUMN IF NOT EXISTS `unitcode` VARCHAR(100) NULL;
ALTER TABLE `CustStockDetail` ADD COLUMN IF NOT EXISTS `ExpiredDate` VARCHAR(30) NULL;
ALTER TABLE `CustStockDetail` ADD COLUMN IF NOT EXISTS `RetailPrice` DOUBLE NULL DEFAULT 0;
ALTER TABLE `CustStockDetail` ADD COLUMN IF NOT EXISTS `NumFacing` DOUBLE NULL DEFAULT 0;
ALTER TABLE `CustStockDetail` ADD COLUMN IF NOT EXISTS `LastFlag` VARCHAR(100) NULL;
ALTER TABLE `CustStockDetail` ADD COLUMN IF NOT EXISTS `PromType` VARCHAR(100) NULL;
ALTER TABLE `CustStockDetail` ADD COLUMN IF NOT EXISTS `PromNo` VARCHAR(100) NULL;
ALTER TABLE `CustStockDetail` ADD COLUMN IF NOT EXISTS `PromCorrect` VARCHAR(100) NULL;
ALTER TABLE `CustStockHeader` ADD COLUMN IF NOT EXISTS `latitude` VARCHAR(100) NULL;
ALTER TABLE `CustStockHeader` ADD COLUMN IF NOT EXISTS `longitude` VARCHAR(100) NULL;
ALTER TABLE `Employee` ADD COLUMN IF NOT EXISTS `MessageBroad` TEXT NULL;
ALTER TABLE `Employee` ADD COLUMN IF NOT EXISTS `SalesNo` VARCHAR(100) NULL;
ALTER TABLE `EmpOfBranch` ADD COLUMN IF NOT EXISTS `PositionLevel` SMALLINT NULL DEFAULT 0;
ALTER TABLE `EmpOfBranch` ADD COLUMN IF NOT EXISTS `CompanyID` VARCHAR(100) NULL;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `PackSize` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Price` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `UnitName` VARCHAR(200) NULL;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Cost` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `ClassCode` VARCHAR(100) NULL;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `CategoryCode` VARCHAR(100) NULL;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `IsCancel` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `VatStatus` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Weight` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `TaxCode` VARCHAR(100) NULL;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Factor1` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Factor2` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Factor3` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Factor4` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Factor5` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Factor6` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Factor7` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Factor8` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Factor9` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Factor10` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Mix` VARCHAR(100) NULL;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `IsCase` VARCHAR(100) NULL;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `NoDisc` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Approved` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `SuperSKU` VARCHAR(100) NULL;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `Exported` VARCHAR(100) NULL;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `ExportedDate` VARCHAR(30) NULL;
ALTER TABLE `Item` ADD COLUMN IF NOT EXISTS `vWidth` VARCHAR(100) NULL;
ALTER TABLE `Menu` ADD COLUMN IF NOT EXISTS `Viewed` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Menu` ADD COLUMN IF NOT EXISTS `Created` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Menu` ADD COLUMN IF NOT EXISTS `Modified` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Menu` ADD COLUMN IF NOT EXISTS `Deleted` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Menu` ADD COLUMN IF NOT EXISTS `Approved` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Menu` ADD COLUMN IF NOT EXISTS `Printed` SMALLINT NULL DEFAULT 0;
ALTER TABLE `MonthlyStkBal` ADD COLUMN IF NOT EXISTS `MonthlyStkBal` VARCHAR(100) NULL;
ALTER TABLE `PromTargetHeader` ADD COLUMN IF NOT EXISTS `last_modified` DATETIME NULL;
ALTER TABLE `ReqHeader` ADD COLUMN IF NOT EXISTS `Transporter` VARCHAR(100) NULL;
ALTER TABLE `ReqHeader` ADD COLUMN IF NOT EXISTS `last_modified` DATETIME NULL;
ALTER TABLE `SysConf` ADD COLUMN IF NOT EXISTS `SysConf` VARCHAR(100) NULL;
ALTER TABLE `SystemConf` ADD COLUMN IF NOT EXISTS `seq` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `InvNumber` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `PackSize` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `UnitCode` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `RefQty` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `RefUnitCode` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `RefUnitFactor` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `Amount` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `ItemDisc` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `DiscLevel1` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `DiscLevel2` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `DiscLevel3` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `ItemDiscPerAmt` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `ItemDiscBaht` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `GroupDiscLevel1` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `GroupDiscLevel2` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `GroupDiscLevel3` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `GroupDiscPerAmt` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `GroupDiscBaht` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `AvgGroupDisc` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `VatAmount` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `InvDate` VARCHAR(30) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeByPromType` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeByPromNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeByPromCode` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `GLAccount` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `Selected` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `TranNote` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `WhsCode` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `KeyInQty` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `SuggestQty` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `RequisVolume` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `CurrentStock` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `CurrentStockVolume` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `TotalVolume` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `RequisWeight` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `CurrentStockWeight` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `TotalWeight` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeItemDisc` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeAvgGroupDisc` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `BudgetCode` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `AccountCode` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `SubAccountCode` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `CostCenterCode` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeGroupDiscLevel1` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeByStepNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeDiscLevel1` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeDiscLevel2` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeDiscLevel3` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeItemDiscPerAmt` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeItemDiscBaht` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeGroupDiscLevel2` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeGroupDiscLevel3` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeGroupDiscPerAmt` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `FreeGroupDiscBaht` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `ItemPoint` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `GroupPoint` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `OrderType` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `PointByPromType` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `PointByPromNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `PointByPromCode` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `AvgDiscComboSet` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `last_modified` DATETIME NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `amountoftax` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `NetAmountOfTax` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `OrderQty` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `PriceOfTax` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `SuperSKU` VARCHAR(100) NULL;
ALTER TABLE `Transac_Detail` ADD COLUMN IF NOT EXISTS `OrderNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `Document_Period` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `BranchCode` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `DocTime` VARCHAR(8) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `ShipDate` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `RefNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `RefDate` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `PriceListNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `VatType` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `VisitDate` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TotalBeforeDisc` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `CustDisc` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `ShopTypeDisc` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `DiscPer` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `DiscPerAmt` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `DiscBaht` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TotalAfterDisc` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `VatTotal` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `Note` TEXT NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `OverCredit` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `CreditLimit` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `CreditBalance` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `SumNetTotal` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `OverCreditAmt` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `Latitude` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `Longtitude` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `SatelliteTime` VARCHAR(8) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `ShipAddr` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `OrderType` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TotalCoupon` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `CompanyID` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `Flag1` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `Export` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `DirectShip` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `BranchNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `Date1` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `Date2` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `OneDay` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TotalRequisVolume` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TotalCurrentStockVolume` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TotalVolume` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TotalRequisWeight` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TotalCurrentStockWeight` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `GrandTotalWeight` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `Approved` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TotalUseDisc` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `RefInvNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `RefInvDate` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `UpdateStkDate` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `CanceledDate` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TransacNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `CreatedDate` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `ApprovedDate` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `ImportedDate` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `DiscComboSet` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `SlipNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `AccountNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TransferAmt` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `SlipDate` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `PriceRequest` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `SalesInvoiceNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `OrderNo` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `Invnumber` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `ExportedDate` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `ItemCode` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `DocYear` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `Period` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TotalPoint` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `IsTemporary` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `UniversalDateTime` VARCHAR(30) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TimeZone` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TotalBeforeDiscOfTax` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `TotalAfterDiscOfTax` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `NetTotalOfTax` DOUBLE NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `photocomment` VARCHAR(100) NULL;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `seq` SMALLINT NULL DEFAULT 0;
ALTER TABLE `Transac_Header` ADD COLUMN IF NOT EXISTS `photoexport` SMALLINT NULL DEFAULT 0;
