-- Schema of the back office's database (MariaDB), read by both programs.
-- .ci/run loads it into the database `quavelin`; the tests load it into `quavelin_test_<pid>`, one for each run.
-- The tables come in blocks, each headed by a comment naming the code that uses them:
-- CREATE TABLE IF NOT EXISTS, columns and types as the code's SQL and DataRow reads use them.
-- The seed holds only what a first login needs (one user group with its permissions, one user)
-- and one company for the branches (after the Company table).

-- Login (frmLogin / frmLogin_ReConnection, UserAccount, SimpleHash), the main window's menu
-- permissions (GroupPermission.Select_GroupPermission over Menu, TaskProgram), the user log
-- (UserLog, LANRERO.Save_Log_Login), the system settings (SysConf, SystemConf) and the branch
-- lookups of frmMDIMain.New_Request (Employee, EmpOfBranch, ReqHeader).

CREATE TABLE IF NOT EXISTS `UserAccount` (
  UserID VARCHAR(20) NOT NULL,
  UserName VARCHAR(100) NULL,
  Password VARCHAR(100) NULL,
  GroupID VARCHAR(20) NULL,
  PwdNeverExpired SMALLINT NOT NULL DEFAULT 0,
  Active SMALLINT NOT NULL DEFAULT 1,
  EmpCode VARCHAR(20) NULL DEFAULT '',
  NumExpired SMALLINT NOT NULL DEFAULT 0,
  DateExpired VARCHAR(10) NULL,
  PRIMARY KEY (UserID)
);

CREATE TABLE IF NOT EXISTS `GroupAccount` (
  GroupID VARCHAR(20) NOT NULL,
  GroupName VARCHAR(100) NULL,
  Active SMALLINT NOT NULL DEFAULT 1,
  PRIMARY KEY (GroupID)
);

CREATE TABLE IF NOT EXISTS `Menu` (
  MenuID VARCHAR(10) NOT NULL,
  MenuName VARCHAR(200) NULL,
  MainMenu VARCHAR(10) NULL,
  SubMenu VARCHAR(10) NULL,
  Visible SMALLINT NOT NULL DEFAULT 1,
  GroupID VARCHAR(20) NULL,
  `Viewed` SMALLINT NULL DEFAULT 0,
  `Created` SMALLINT NULL DEFAULT 0,
  `Modified` SMALLINT NULL DEFAULT 0,
  `Deleted` SMALLINT NULL DEFAULT 0,
  `Approved` SMALLINT NULL DEFAULT 0,
  `Printed` SMALLINT NULL DEFAULT 0,
  PRIMARY KEY (MenuID)
);

CREATE TABLE IF NOT EXISTS `TaskProgram` (
  TaskID VARCHAR(10) NOT NULL,
  TaskName VARCHAR(200) NULL,
  TaskDesc VARCHAR(200) NULL,
  MainMenu VARCHAR(10) NULL,
  SubMenu VARCHAR(10) NULL,
  Level SMALLINT NOT NULL DEFAULT 0,
  Visible SMALLINT NOT NULL DEFAULT 1,
  SectionCode VARCHAR(20) NULL,
  TaskKey2 VARCHAR(20) NULL,
  GroupID VARCHAR(20) NULL,
  PRIMARY KEY (TaskID)
);

CREATE TABLE IF NOT EXISTS `GroupPermission` (
  GroupID VARCHAR(20) NOT NULL,
  MenuID VARCHAR(10) NOT NULL DEFAULT '',
  TaskID VARCHAR(10) NOT NULL DEFAULT '',
  Viewed SMALLINT NOT NULL DEFAULT 0,
  Created SMALLINT NOT NULL DEFAULT 0,
  Modified SMALLINT NOT NULL DEFAULT 0,
  Deleted SMALLINT NOT NULL DEFAULT 0,
  Approved SMALLINT NOT NULL DEFAULT 0,
  Printed SMALLINT NOT NULL DEFAULT 0,
  KEY IX_GroupPermission_Menu (GroupID, MenuID),
  KEY IX_GroupPermission_Task (GroupID, TaskID)
);

CREATE TABLE IF NOT EXISTS `UserLOG` (
  Seq INT NOT NULL AUTO_INCREMENT,
  UserID VARCHAR(20) NULL,
  LogDate VARCHAR(10) NULL,
  LogTime VARCHAR(8) NULL,
  MainMenu VARCHAR(10) NULL,
  TaskID VARCHAR(10) NULL,
  ScreenName VARCHAR(200) NULL,
  ChangeData TEXT NULL,
  CmdText TEXT NULL,
  Viewed SMALLINT NOT NULL DEFAULT 0,
  Created SMALLINT NOT NULL DEFAULT 0,
  Modified SMALLINT NOT NULL DEFAULT 0,
  Deleted SMALLINT NOT NULL DEFAULT 0,
  Approved SMALLINT NOT NULL DEFAULT 0,
  Status VARCHAR(1) NULL,
  PRIMARY KEY (Seq),
  KEY IX_UserLOG_User (UserID, LogDate)
);

CREATE TABLE IF NOT EXISTS `SysConf` (
  VATTYPE VARCHAR(10) NULL,
  TaxRate FLOAT NULL,
  SaftyFactor FLOAT NULL,
  Password VARCHAR(100) NULL,
  TargetType VARCHAR(10) NULL,
  PromBy VARCHAR(10) NULL,
  DiscPromByItem1 VARCHAR(10) NULL,
  DiscPromByItem2 VARCHAR(10) NULL,
  DiscPromByItem3 VARCHAR(10) NULL,
  DiscPromByGroup1 VARCHAR(10) NULL,
  DiscPromByGroup2 VARCHAR(10) NULL,
  DiscPromByGroup3 VARCHAR(10) NULL,
  FreeItemPromByItem1 VARCHAR(10) NULL,
  FreeItemPromByItem2 VARCHAR(10) NULL,
  FreeItemPromByItem3 VARCHAR(10) NULL,
  FreeItemPromByGroup1 VARCHAR(10) NULL,
  FreeItemPromByGroup2 VARCHAR(10) NULL,
  FreeItemPromByGroup3 VARCHAR(10) NULL,
  DirectShipPromByItem1 VARCHAR(10) NULL,
  DirectShipPromByItem2 VARCHAR(10) NULL,
  DirectShipPromByItem3 VARCHAR(10) NULL,
  DirectShipPromByGroup1 VARCHAR(10) NULL,
  DirectShipPromByGroup2 VARCHAR(10) NULL,
  DirectShipPromByGroup3 VARCHAR(10) NULL,
  NumOrder SMALLINT NULL,
  IsHeadOffice SMALLINT NULL,
  `SysConf` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `SystemConf` (
  Seq INT NOT NULL DEFAULT 0,
  PropertyName VARCHAR(100) NOT NULL,
  Value1 VARCHAR(255) NULL,
  Value2 VARCHAR(255) NULL,
  Value3 VARCHAR(255) NULL,
  PRIMARY KEY (PropertyName)
);

CREATE TABLE IF NOT EXISTS `Employee` (
  EmpCode VARCHAR(20) NOT NULL,
  EmpName VARCHAR(100) NULL,
  EmpStatus VARCHAR(10) NULL,
  PositionCode VARCHAR(20) NULL,
  ManagerNo VARCHAR(20) NULL,
  CompanyID VARCHAR(20) NULL,
  BranchCode VARCHAR(20) NULL,
  PersonelID VARCHAR(20) NULL,
  Address1 VARCHAR(200) NULL,
  Address2 VARCHAR(200) NULL,
  Tumbol VARCHAR(100) NULL,
  AmphurCode VARCHAR(20) NULL,
  ProvCode VARCHAR(20) NULL,
  Postcode VARCHAR(10) NULL,
  Phone VARCHAR(50) NULL,
  Email VARCHAR(100) NULL,
  Contact1 VARCHAR(100) NULL,
  Contact2 VARCHAR(100) NULL,
  BirthDay VARCHAR(10) NULL,
  `MessageBroad` TEXT NULL,
  `SalesNo` VARCHAR(100) NULL,
  PRIMARY KEY (EmpCode)
);

CREATE TABLE IF NOT EXISTS `EmpOfBranch` (
  EmpCode VARCHAR(20) NOT NULL,
  BranchCode VARCHAR(20) NOT NULL,
  `PositionLevel` SMALLINT NULL DEFAULT 0,
  `CompanyID` VARCHAR(100) NULL,
  PRIMARY KEY (EmpCode, BranchCode)
);

-- The branch's open stock requests that the main window counts (Request.Exist_Request).
CREATE TABLE IF NOT EXISTS `ReqHeader` (
  ReqNo VARCHAR(20) NOT NULL,
  SalesNo VARCHAR(20) NULL,
  VanNo VARCHAR(20) NULL,
  BranchCode VARCHAR(20) NULL,
  ReqDate VARCHAR(10) NULL,
  ShipDate VARCHAR(10) NULL,
  ShipTo VARCHAR(200) NULL,
  ReqStatus VARCHAR(1) NULL,
  Export SMALLINT NOT NULL DEFAULT 0,
  `Transporter` VARCHAR(100) NULL,
  `last_modified` DATETIME NULL,
  PRIMARY KEY (ReqNo)
);

-- Seed of a first login: group ADMIN allowed every menu of the main window, user admin in it.
-- The password hash is SimpleHash.ComputeHash("admin", MD5, salt "QLv7"): Base64 of MD5(password
-- bytes + salt) followed by the salt, which SimpleHash.VerifyHash checks.
INSERT IGNORE INTO GroupAccount (GroupID, GroupName, Active) VALUES ('ADMIN', 'Administrator', 1);
INSERT IGNORE INTO UserAccount (UserID, UserName, Password, GroupID, PwdNeverExpired, Active, EmpCode, NumExpired, DateExpired)
  VALUES ('admin', 'Administrator', 'YBxunIA4nj9pAJzkgreoXlFMdjc=', 'ADMIN', 1, 1, '', 0, '');

INSERT IGNORE INTO Menu (MenuID, MenuName, MainMenu, SubMenu, Visible) VALUES
  ('11', '11.Company', '01', '', 1),
  ('12', '12.Company Bank Account', '01', '', 1),
  ('13', '13.Branch', '01', '', 1),
  ('14', '14.Warehouse', '01', '', 1),
  ('15', '15.Van', '01', '', 1),
  ('16', '16.Supplier', '01', '', 1),
  ('17', '17.Product...', '01', '', 1),
  ('171', '171.Class', '01', '17', 1),
  ('172', '172.Category', '01', '17', 1),
  ('173', '173.Unit', '01', '17', 1),
  ('174', '174.Product', '01', '17', 1),
  ('175', '175.Super SKU', '01', '17', 1),
  ('176', '176.Group of Sales Product', '01', '17', 1),
  ('18', '18.Sales Department...', '01', '', 1),
  ('181', '181.Position Master', '01', '18', 1),
  ('182', '182.Salesman Team', '01', '18', 1),
  ('183', '183.Salesman', '01', '18', 1),
  ('19', '19.Attribute Group', '01', '', 1),
  ('1A', '1A.Customer...', '01', '', 1),
  ('1A1', '1A1.Shop Type', '01', '1A', 1),
  ('1A2', '1A2.Region', '01', '1A', 1),
  ('1A3', '1A3.Area', '01', '1A', 1),
  ('1A4', '1A4.Province', '01', '1A', 1),
  ('1A5', '1A5.Amphur', '01', '1A', 1),
  ('1A6', '1A6.Trip Group', '01', '1A', 1),
  ('1A7', '1A7.Customer', '01', '1A', 1),
  ('1B', '1B.Return Types', '01', '', 1),
  ('1C', '1C.Reason...', '01', '', 1),
  ('1C1', '1C1.For Non-Visit', '01', '1C', 1),
  ('1C2', '1C2.For Must-Sell Product', '01', '1C', 1),
  ('1D', '1D.Bank', '01', '', 1),
  ('1E', '1E.Activity', '01', '', 1),
  ('1F', '1F.Coupon', '01', '', 1),
  ('1G', '1G.Expense', '01', '', 1),
  ('1H', '1H.Sales Volume Range for Report', '01', '', 1),
  ('1I', '1I.Survey', '01', '', 1),
  ('1J', '1J.Issue Master', '01', '', 1),
  ('1K', '1K.Transport', '01', '', 1),
  ('21', '21.Trip Schedule', '02', '', 1),
  ('22', '22.Price List Group', '02', '', 1),
  ('23', '23.Sales Target', '02', '', 1),
  ('24', '24.Broadcast', '02', '', 1),
  ('241', '241.Create Message', '02', '24', 1),
  ('242', '242.Clear Message', '02', '24', 1),
  ('25', '25.Promotion...', '02', '', 1),
  ('251', '251.Budget', '02', '25', 1),
  ('252', '252.Group Of Product', '02', '25', 1),
  ('253', '253.Item Promotion Set I', '02', '25', 1),
  ('254', '254.Item Promotion Set II', '02', '25', 1),
  ('255', '255.Product Group for Promotion Set I', '02', '25', 1),
  ('256', '256.Product Group for Promotion Set II', '02', '25', 1),
  ('257', '257.Direct Ship By Item', '02', '25', 1),
  ('258', '258.Direct Ship By Group', '02', '25', 1),
  ('259', '259.Price List Promotion', '02', '25', 1),
  ('26', '26.Accumulated Purchase Promotion...', '02', '', 1),
  ('261', '261.Accumulated Purchase By Item', '02', '26', 1),
  ('262', '262.Accumulated Purchase By Product Group', '02', '26', 1),
  ('263', '263.Accumulated Point By Item', '02', '26', 1),
  ('264', '264.Accumulated Point By Product Group', '02', '26', 1),
  ('27', '27.Bill Discount', '02', '', 1),
  ('28', '28.Special Free Item', '02', '', 1),
  ('29', '29.Reward Item', '02', '', 1),
  ('2A', '2A.View Accumulate', '02', '', 1),
  ('31', '31.Maintain Outstanding Invoice', '03', '', 1),
  ('32', '32.Maintain Invoice From Order Booking', '03', '', 1),
  ('33', '33.Maintain Credit Note', '03', '', 1),
  ('34', '34.Maintain Purchase Order', '03', '', 1),
  ('35', '35.Maintain Invoice', '03', '', 1),
  ('36', '36.Maintain Transport', '03', '', 1),
  ('41', '41.Goods Received From Supplier [Supplier -> Warehouse]', '04', '', 1),
  ('42', '42.Goods Returned To Supplier [Warehouse -> Supplier]', '04', '', 1),
  ('43', '43.Goods Transferred To Van [Warehouse -> Van]', '04', '', 1),
  ('44', '44.Goods Transferred Between Van [Van -> Van] / Warehouse', '04', '', 1),
  ('45', '45.Goods Returned From Van [Van -> Warehouse]', '04', '', 1),
  ('46', '46.Stock Adjustment', '04', '', 1),
  ('47', '47.Stock Adjustment (Warehouse)', '04', '', 1),
  ('48', '48.Stock Balance View', '04', '', 1),
  ('51', '51.View General Transaction', '05', '', 1),
  ('52', '52.View Price List Request', '05', '', 1),
  ('53', '53.View Salesman Message', '05', '', 1),
  ('54', '54.View and Update New Customer''s GPS Location', '05', '', 1),
  ('55', '55.View and Update Stock Count on Van', '05', '', 1),
  ('56', '56.Synchronization Information', '05', '', 1),
  ('57', '57.View Photo', '05', '', 1),
  ('58', '58.GPS Approved', '05', '', 1),
  ('61', '61.Day-end Data Processing ', '06', '', 1),
  ('71', '71.Master Report', '07', '', 1),
  ('711', '711.Product', '07', '71', 1),
  ('712', '712.Customer', '07', '71', 1),
  ('72', '72.Sales Report', '07', '', 1),
  ('721', '721.Summary Sales Report By Salesman', '07', '72', 1),
  ('722', '722.Summary Sales Report By Salesman / Class / Category', '07', '72', 1),
  ('723', '723.Summary Sales Report By Category / Item', '07', '72', 1),
  ('724', '724.Sales Report By Salesman / Customer', '07', '72', 1),
  ('725', '725.Summary Sales && Free Report By Salesman / Customer / Item', '07', '72', 1),
  ('726', '726.Sales Report By Salesman / Date / Sales Order', '07', '72', 1),
  ('727', '727.Summary Sales Report By Date / Salesman / Category / Item', '07', '72', 1),
  ('728', '728.Sales Order Document <Cash / Cheque Customer>', '07', '72', 1),
  ('729', '729.Sales Order Document <Credit Customer>', '07', '72', 1),
  ('72A', '72A.Sales Order Document <Order Booking Customer>', '07', '72', 1),
  ('72B', '72B.Sales Report By Salesman / Shop Type', '07', '72', 1),
  ('72C', '72C.Days Sales Of Inventory (DSI)', '07', '72', 1),
  ('72D', '72D.Number of Invoice Report By Shop Type', '07', '72', 1),
  ('72E', '72E.Month to Date Sales Report By Branch / Item', '07', '72', 1),
  ('72F', '72F.Sales & Stock On Van Report By Van / Sales Order / Item', '07', '72', 1),
  ('72G', '7K.Tax Report', '07', '72', 1),
  ('72H', '72H.Customer Got Free Item In Each Month Report By Salesman', '07', '72', 1),
  ('72I', '72I.Customer Bought  Item In Each Month Report By Salesman', '07', '72', 1),
  ('72J', '72J.Summary Sales Order In Each Month Report By Salesman', '07', '72', 1),
  ('72K', '72K.Daily Sales On Time Report By Customer / Item', '07', '72', 1),
  ('72L', '72L.Daily Sales And Free Report By Customer / Date ', '07', '72', 1),
  ('72M', '72M.Summary Sales By Branch / Visited / Effectived', '07', '72', 1),
  ('72N', '72M.Summary Sales By Branch / Visited / Effectived', '07', '72', 1),
  ('73', '73.Goods Returned Report', '07', '', 1),
  ('731', '731.Goods Returned Document <Cash / Cheque Customer>', '07', '73', 1),
  ('732', '732.Goods Returned Document <Credit Customer>', '07', '73', 1),
  ('733', '733.Goods Returned Document <Order Booking Customer>', '07', '73', 1),
  ('734', '734.Summary Goods Returned Report By Date / Salesman', '07', '73', 1),
  ('735', '735.Summary Goods Returned Report By Date / Item', '07', '73', 1),
  ('736', '736.Summary Goods Returned Report By Date / Customer / Item', '07', '73', 1),
  ('74', '74.Case And Bottle Guarantee Report ', '07', '', 1),
  ('741', '741.Summary Case Guarantee Report By Date / Salesman', '07', '74', 1),
  ('742', '742.Summary Case Guarantee Report By Customer / Sales Order <Credit Customer>', '07', '74', 1),
  ('743', '743.Summary Case Guarantee Report By Date / Salesman', '07', '74', 1),
  ('744', '744.Summary Bottle Buy Back Report By Date / Salesman', '07', '74', 1),
  ('75', '75.Money Collection Report', '07', '', 1),
  ('751', '751.Daily Money Collection Report By Salesman', '07', '75', 1),
  ('752', '752.Daily Money Collection By Salesman / Date / Invoice', '07', '75', 1),
  ('753', '753.Summary Money Collection Report By Salesman', '07', '75', 1),
  ('754', '754.Summary Money Collection Report By Salesman / Date / Customer', '07', '75', 1),
  ('755', '755.Daily Cheque Collection Report By Salesman', '07', '75', 1),
  ('756', '756.Outstanding Report By Trip Group / Customer / Invoice', '07', '75', 1),
  ('76', '76.Stock Report', '07', '', 1),
  ('761', '761.Van', '07', '76', 1),
  ('7611', '7611.Stock Transferred To Van Report', '07', '761', 1),
  ('7612', '7612.Stock Returned From Van Report', '07', '761', 1),
  ('7613', '7613.Stock On Van Adjustment (Manual) Report', '07', '761', 1),
  ('7614', '7614.Stock Balance (Van) Report By Van', '07', '761', 1),
  ('7615', '7615.Summary Stock Balance (Van) Report', '07', '761', 1),
  ('7616', '7616.Stock Card (Van )Report', '07', '761', 1),
  ('7617', '7617.Stock Movement (Van) Report', '07', '761', 1),
  ('7618', '7618.Stock Discrepancy (From PDA) Report', '07', '761', 1),
  ('7619', '7619.Stock Adjustment (From PDA) Report', '07', '761', 1),
  ('762', '762.Warehouse', '07', '76', 1),
  ('7621', '7621.Goods Received From Supplier Report', '07', '762', 1),
  ('7622', '7622.Goods Returned To Supplier Report', '07', '762', 1),
  ('7623', '7623.Stock In Warehouse Adjustment (Manual) Report', '07', '762', 1),
  ('7624', '7624.Stock Balance (Warehouse) Report By Warehouse', '07', '762', 1),
  ('7625', '7625.Summary Stock Balance (Warehouse) Report', '07', '762', 1),
  ('7626', '7626.Stock Card (Warehouse) Report', '07', '762', 1),
  ('7627', '7627.Stock Movement (Warehouse) Report', '07', '762', 1),
  ('763', '763.Branch', '07', '76', 1),
  ('7631', '7631.Stock Balance (Branch) Report By Branch', '07', '763', 1),
  ('7632', '7632.Summary Stock Balance (Branch) Report', '07', '763', 1),
  ('77', '77.Coupon Report', '07', '', 1),
  ('78', '78.Customer Visit Report', '07', '', 1),
  ('781', '781.Customer Visit Report By Salesman', '07', '78', 1),
  ('782', '782.Customer Visit Analysis Report', '07', '78', 1),
  ('79', '79.Sales Target Report', '07', '', 1),
  ('7A', '7A.Special Free Item Quota Report', '07', '', 1),
  ('7B', '7B.Summary Goods Exchanged Report By Salesman / Item', '07', '', 1),
  ('7C', '7C.Daily Expense and Other Income Report', '07', '', 1),
  ('7D', '7D.Customer Stock Report', '07', '', 1),
  ('7E', '7E.GIS Report <Google Earth>', '07', '', 1),
  ('7E1', '7E1.Salesman Movement Tracking (Online)', '07', '7E', 1),
  ('7E2', '7E2.Salesman Movement Tracking (Offline)', '07', '7E', 1),
  ('7E3', '7E3.Salesman Daily Operation Tracking', '07', '7E', 1),
  ('7E4', '7E4.Customer Location', '07', '7E', 1),
  ('7E5', '7E5.Customer Location Based On Sales Volume', '07', '7E', 1),
  ('7F', '7F.GIS Report <Google Map>', '07', '', 1),
  ('7F1', '7F1.Salesman Movement Tracking (Online)', '07', '7F', 1),
  ('7F2', '7F2.Salesman Movement Tracking (Offline)', '07', '7F', 1),
  ('7F3', '7F3.Salesman Daily Operation Tracking', '07', '7F', 1),
  ('7F4', '7F4.Customer Location', '07', '7F', 1),
  ('7F5', '7F5.Customer Location Based On Sales Volume', '07', '7F', 1),
  ('7G', '7G.Last Synchronized Report', '07', '', 1),
  ('7H', '7H.View User Log', '07', '', 1),
  ('7I', '7I.Distribution Report', '07', '', 1),
  ('7I1', '7I1.Distribution By Call Card', '07', '7I', 1),
  ('7I2', '7I2.Distribution By Sales', '07', '7I', 1),
  ('7I3', '7I3.Distribution By All', '07', '7I', 1),
  ('7J', '7J.Consolidate Report', '07', '', 1),
  ('7J1', '7J1.Stock Balance Report', '07', '7J', 1),
  ('7J2', '7J2.Summary Report By Class / Category', '07', '7J', 1),
  ('7J3', '7J3.Summary Report By Category / Item', '07', '7J', 1),
  ('7J4', '7J4.Summary Goods Return Report By Class / Category', '07', '7J', 1),
  ('7J5', '7J5.Summary Goods Return Report By Category / Item', '07', '7J', 1),
  ('7J6', '7J6.Customer Location', '07', '7J', 1),
  ('7J7', '7J7.Customer Location Based On Sales Volume', '07', '7J', 1),
  ('7K', '7K.Tax Report', '07', '', 1),
  ('7K1', '7K1.Sales Tax Report', '07', '7K', 1),
  ('7K2', '7K2.Purchase Tax Report', '07', '7K', 1),
  ('7K3', '7K3.Sales Tax Report <Full>', '07', '7K', 1),
  ('7Z', '7Z.Custom Report', '07', '', 1),
  ('7Z1', '7Z1.Sales Working', '07', '7Z', 1),
  ('7Z2', '7Z2.Summary Transfer and Collection', '07', '7Z', 1),
  ('81', '81.Import Master Data <Text>', '08', '', 1),
  ('82', '82.Export Transaction Data <Text>', '08', '', 1),
  ('83', '83.Import Master Data <SQL>', '08', '', 1),
  ('84', '84.Export Transaction Data <SQL>', '08', '', 1),
  ('85', '85.Import Master Data <Excel xlsx>', '08', '', 1),
  ('86', '86.Receive Data From Head Office', '08', '', 1),
  ('87', '87.Set Path', '08', '', 1),
  ('88', '88.Cooperate Update', '08', '', 1),
  ('89', '89.Export Transaction Data <Text-QAD>', '08', '', 1),
  ('8A', '8A.Export Transaction Data <Excel Pivot>', '08', '', 1),
  ('8B', '8B.Interface Data with MAC5', '08', '', 1),
  ('8C', '8C.Export Invoice Transaction To TL<Excel .xlsx>', '08', '', 1),
  ('8D', '8D.Export Transaction Data <Excel .xlsx>', '08', '', 1),
  ('91', '91.System Configuration', '09', '', 1),
  ('92', '92.Back Office Document Format', '09', '', 1),
  ('93', '93.Security...', '09', '', 1),
  ('931', '931.Group Account', '09', '93', 1),
  ('932', '932.User Account', '09', '93', 1);

INSERT IGNORE INTO GroupPermission (GroupID, MenuID, TaskID, Viewed, Created, Modified, Deleted, Approved, Printed)
  SELECT 'ADMIN', MenuID, MenuID, 1, 1, 1, 1, 1, 1 FROM Menu
  WHERE NOT EXISTS (SELECT 1 FROM GroupPermission G WHERE G.GroupID = 'ADMIN' AND G.MenuID = Menu.MenuID);

-- Tables the day-end generator (002_SmartGenerateDATAEndPeriod) reads and writes: end of period
-- (Transac_Header/Detail, MonthlyStkBal, SystemConf, RefundType), call card (OrderHistory,
-- OrderHistory_del, Customer averages, CustStockHeader/Detail, Item), special free item targets
-- (PromTarget*) and the log (UserLOG). Dates the code compares as text are 'yyyy/mm/dd'.

CREATE TABLE IF NOT EXISTS `Item` (
  ItemCode VARCHAR(20) NOT NULL PRIMARY KEY,
  ItemDesc VARCHAR(100) NULL,
  Approved SMALLINT NOT NULL DEFAULT 0,
  CategoryCode VARCHAR(50) NULL,
  ClassCode VARCHAR(50) NULL,
  Cost DOUBLE NULL,
  DiscSeq DOUBLE NULL,
  Exported VARCHAR(50) NULL,
  ExportedDate DATETIME NULL,
  Factor1 DOUBLE NULL,
  Factor10 DOUBLE NULL,
  Factor2 DOUBLE NULL,
  Factor3 DOUBLE NULL,
  Factor4 DOUBLE NULL,
  Factor5 DOUBLE NULL,
  Factor6 DOUBLE NULL,
  Factor7 DOUBLE NULL,
  Factor8 DOUBLE NULL,
  Factor9 DOUBLE NULL,
  IsCancel SMALLINT NOT NULL DEFAULT 0,
  IsCase VARCHAR(50) NULL,
  MaxStock VARCHAR(50) NULL,
  MinStock VARCHAR(50) NULL,
  Mix VARCHAR(50) NULL,
  NoDisc DOUBLE NULL,
  PackSize VARCHAR(50) NULL,
  Price DOUBLE NULL,
  SuperSKU VARCHAR(50) NULL,
  Target VARCHAR(50) NULL,
  TaxCode VARCHAR(50) NULL,
  UnitName VARCHAR(200) NULL,
  VatStatus SMALLINT NOT NULL DEFAULT 0,
  Weight DOUBLE NULL,
  `vWidth` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Customer` (
  CustNo VARCHAR(20) NOT NULL PRIMARY KEY,
  CustName VARCHAR(100) NULL,
  AvgItem INT NULL DEFAULT 0,
  AvgSale DECIMAL(19,4) NULL DEFAULT 0,
  DocNo VARCHAR(50) NULL,
  Addr1 VARCHAR(200) NULL,
  Addr2 VARCHAR(200) NULL,
  AmphurCode VARCHAR(50) NULL,
  BranchCode VARCHAR(50) NULL,
  Contact1 VARCHAR(50) NULL,
  GroupCode VARCHAR(50) NULL,
  IsImage SMALLINT NOT NULL DEFAULT 0,
  Latitude DOUBLE NULL,
  Longtitude DOUBLE NULL,
  OneTime SMALLINT NOT NULL DEFAULT 0,
  Paytype VARCHAR(50) NULL,
  Phone VARCHAR(50) NULL,
  Postcode VARCHAR(50) NULL,
  ProvCode VARCHAR(50) NULL,
  refcustno VARCHAR(50) NULL,
  ShopTypeCode VARCHAR(50) NULL,
  taxbranchid VARCHAR(50) NULL,
  taxid VARCHAR(50) NULL,
  Term INT NULL,
  ToCustomer SMALLINT NOT NULL DEFAULT 0,
  Tumbol VARCHAR(50) NULL,
  `BusinessType` VARCHAR(100) NULL,
  `AreaCode` VARCHAR(100) NULL,
  `email` VARCHAR(100) NULL,
  `Limit` DOUBLE NULL DEFAULT 0,
  `Balance` DOUBLE NULL DEFAULT 0,
  `Status` SMALLINT NULL DEFAULT 0,
  `Value1` VARCHAR(100) NULL,
  `Value2` VARCHAR(100) NULL,
  `Value3` VARCHAR(100) NULL,
  `TemporaryBill` SMALLINT NULL DEFAULT 0,
  `CompanyID` VARCHAR(100) NULL,
  `RegionCode` VARCHAR(100) NULL,
  `Contact2` VARCHAR(100) NULL,
  `OnhandPoint` DOUBLE NULL DEFAULT 0,
  `TotalSalesAmt` DOUBLE NULL DEFAULT 0,
  `Exported` VARCHAR(100) NULL,
  `ExportedDate` VARCHAR(30) NULL,
  `RouteNo` VARCHAR(100) NULL,
  `InvDate` VARCHAR(30) NULL,
  `InvNumber` VARCHAR(100) NULL,
  `PriceListNo` VARCHAR(100) NULL,
  `SeqNo` SMALLINT NULL DEFAULT 0,
  `ShortName` VARCHAR(200) NULL,
  `Customer` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Transac_Header` (
  DocNo VARCHAR(20) NOT NULL,
  TransacType VARCHAR(2) NOT NULL,
  DocDate VARCHAR(10) NULL,
  DocStatus VARCHAR(2) NULL,
  SalesNo VARCHAR(10) NULL,
  CustNo VARCHAR(20) NULL,
  VanNo VARCHAR(10) NULL,
  FromVanNo VARCHAR(10) NULL,
  NetTotal DECIMAL(19,4) NULL DEFAULT 0,
  UpdateStk TINYINT NULL DEFAULT 0,
  EndDaily TINYINT NULL DEFAULT 0,
  EndPeriod TINYINT NULL DEFAULT 0,
  EndPeriodDate DATETIME NULL,
  Document_Modified DATETIME NULL,
  ModifiedDate DATETIME NULL,
  last_modified TIMESTAMP NOT NULL DEFAULT CURRENT_TIMESTAMP ON UPDATE CURRENT_TIMESTAMP,
  Approved SMALLINT NOT NULL DEFAULT 0,
  ApprovedDate VARCHAR(10) NULL,
  BranchCode VARCHAR(50) NULL,
  branchno VARCHAR(50) NULL,
  CompanyID VARCHAR(50) NULL,
  CreatedDate VARCHAR(10) NULL,
  CreditBalance DOUBLE NULL,
  CreditLimit DOUBLE NULL,
  CustDisc DOUBLE NULL,
  Date1 VARCHAR(10) NULL,
  Date2 VARCHAR(10) NULL,
  directship VARCHAR(50) NULL,
  DiscBaht DOUBLE NULL,
  DiscComboSet DOUBLE NULL,
  DiscPer DOUBLE NULL,
  DiscPerAmt DOUBLE NULL,
  DocTime VARCHAR(8) NULL,
  Export SMALLINT NOT NULL DEFAULT 0,
  ExportedDate DATETIME NULL,
  flag1 VARCHAR(50) NULL,
  GrandTotalWeight DOUBLE NULL,
  ImportedDate VARCHAR(10) NULL,
  Latitude DOUBLE NULL,
  Longtitude DOUBLE NULL,
  Note VARCHAR(200) NULL,
  OneDay VARCHAR(50) NULL,
  ordertype VARCHAR(50) NULL,
  OverCredit DOUBLE NULL,
  OverCreditAmt DOUBLE NULL,
  PriceListNo VARCHAR(50) NULL,
  RefDate VARCHAR(10) NULL,
  RefInvDate VARCHAR(10) NULL,
  RefInvNo VARCHAR(50) NULL,
  RefNo VARCHAR(50) NULL,
  SatelliteTime VARCHAR(8) NULL,
  ShipAddr VARCHAR(200) NULL,
  ShipDate VARCHAR(10) NULL,
  ShopTypeDisc DOUBLE NULL,
  SumNetTotal DOUBLE NULL,
  TotalAfterDisc DOUBLE NULL,
  TotalBeforeDisc DOUBLE NULL,
  TotalCurrentStockVolume DOUBLE NULL,
  TotalCurrentStockWeight DOUBLE NULL,
  TotalRequisVolume DOUBLE NULL,
  TotalRequisWeight DOUBLE NULL,
  TotalVolume DOUBLE NULL,
  UpdateStkDate VARCHAR(10) NULL,
  VatTotal DOUBLE NULL,
  VatType VARCHAR(50) NULL,
  VisitDate VARCHAR(10) NULL,
  `Document_Period` VARCHAR(30) NULL,
  `TotalCoupon` DOUBLE NULL DEFAULT 0,
  `TotalUseDisc` DOUBLE NULL DEFAULT 0,
  `CanceledDate` VARCHAR(30) NULL,
  `TransacNo` VARCHAR(100) NULL,
  `SlipNo` VARCHAR(100) NULL,
  `AccountNo` VARCHAR(100) NULL,
  `TransferAmt` DOUBLE NULL DEFAULT 0,
  `SlipDate` VARCHAR(30) NULL,
  `PriceRequest` SMALLINT NULL DEFAULT 0,
  `SalesInvoiceNo` VARCHAR(100) NULL,
  `OrderNo` VARCHAR(100) NULL,
  `Invnumber` VARCHAR(100) NULL,
  `ItemCode` VARCHAR(100) NULL,
  `DocYear` VARCHAR(100) NULL,
  `Period` VARCHAR(30) NULL,
  `TotalPoint` DOUBLE NULL DEFAULT 0,
  `IsTemporary` SMALLINT NULL DEFAULT 0,
  `UniversalDateTime` VARCHAR(30) NULL,
  `TimeZone` VARCHAR(100) NULL,
  `TotalBeforeDiscOfTax` DOUBLE NULL DEFAULT 0,
  `TotalAfterDiscOfTax` DOUBLE NULL DEFAULT 0,
  `NetTotalOfTax` DOUBLE NULL DEFAULT 0,
  `photocomment` VARCHAR(100) NULL,
  `seq` SMALLINT NULL DEFAULT 0,
  `photoexport` SMALLINT NULL DEFAULT 0,
  Flag2 VARCHAR(50) NULL,
  Flag3 VARCHAR(50) NULL,
  PRIMARY KEY (DocNo, TransacType)
);

CREATE TABLE IF NOT EXISTS `Transac_Detail` (
  DocNo VARCHAR(20) NOT NULL,
  TransacType VARCHAR(2) NOT NULL,
  Seq INT NOT NULL DEFAULT 0,
  ItemCode VARCHAR(20) NOT NULL,
  Qty INT NULL DEFAULT 0,
  UnitFactor DECIMAL(18,4) NULL DEFAULT 1,
  Price DECIMAL(19,4) NULL DEFAULT 0,
  Cost DECIMAL(19,4) NULL DEFAULT 0,
  NetAmount DECIMAL(19,4) NULL DEFAULT 0,
  AvgShopTypeDisc DECIMAL(19,4) NULL DEFAULT 0,
  AvgCustDisc DECIMAL(19,4) NULL DEFAULT 0,
  AvgDiscPer DECIMAL(19,4) NULL DEFAULT 0,
  AvgDiscBaht DECIMAL(19,4) NULL DEFAULT 0,
  AvgDiscCoupon DECIMAL(19,4) NULL DEFAULT 0,
  AvgDiscProm DECIMAL(19,4) NULL DEFAULT 0,
  IsFree TINYINT NULL DEFAULT 0,
  FlagFree VARCHAR(5) NULL,
  FreeBy VARCHAR(20) NULL,
  RTypeCode VARCHAR(5) NULL,
  AdjIncrease TINYINT NULL DEFAULT 0,
  Amount DOUBLE NULL,
  AvgGroupDisc DOUBLE NULL,
  CurrentStock VARCHAR(50) NULL,
  CurrentStockVolume DOUBLE NULL,
  CurrentStockWeight DOUBLE NULL,
  DiscLevel1 DOUBLE NULL,
  DiscLevel2 DOUBLE NULL,
  DiscLevel3 DOUBLE NULL,
  FreeAvgGroupDisc DOUBLE NULL,
  FreeItemDisc DOUBLE NULL,
  InvDate VARCHAR(10) NULL,
  InvNumber VARCHAR(50) NULL,
  ItemDisc DOUBLE NULL,
  ItemDiscBaht DOUBLE NULL,
  ItemDiscPerAmt DOUBLE NULL,
  KeyInQty DOUBLE NULL,
  PackSize VARCHAR(50) NULL,
  RefQty DOUBLE NULL,
  RefUnitCode VARCHAR(50) NULL,
  RefUnitFactor DOUBLE NULL,
  RequisVolume DOUBLE NULL,
  RequisWeight DOUBLE NULL,
  Selected VARCHAR(50) NULL,
  SuggestQty DOUBLE NULL,
  TotalVolume DOUBLE NULL,
  TotalWeight DOUBLE NULL,
  TranNote VARCHAR(200) NULL,
  UnitCode VARCHAR(50) NULL,
  VatAmount DOUBLE NULL,
  WhsCode VARCHAR(50) NULL,
  `GroupDiscLevel1` VARCHAR(100) NULL,
  `GroupDiscLevel2` VARCHAR(100) NULL,
  `GroupDiscLevel3` VARCHAR(100) NULL,
  `GroupDiscPerAmt` DOUBLE NULL DEFAULT 0,
  `GroupDiscBaht` DOUBLE NULL DEFAULT 0,
  `FreeByPromType` VARCHAR(100) NULL,
  `FreeByPromNo` VARCHAR(100) NULL,
  `FreeByPromCode` VARCHAR(100) NULL,
  `GLAccount` VARCHAR(100) NULL,
  `BudgetCode` VARCHAR(100) NULL,
  `AccountCode` VARCHAR(100) NULL,
  `SubAccountCode` VARCHAR(100) NULL,
  `CostCenterCode` VARCHAR(100) NULL,
  `FreeGroupDiscLevel1` VARCHAR(100) NULL,
  `FreeByStepNo` VARCHAR(100) NULL,
  `FreeDiscLevel1` VARCHAR(100) NULL,
  `FreeDiscLevel2` VARCHAR(100) NULL,
  `FreeDiscLevel3` VARCHAR(100) NULL,
  `FreeItemDiscPerAmt` DOUBLE NULL DEFAULT 0,
  `FreeItemDiscBaht` DOUBLE NULL DEFAULT 0,
  `FreeGroupDiscLevel2` VARCHAR(100) NULL,
  `FreeGroupDiscLevel3` VARCHAR(100) NULL,
  `FreeGroupDiscPerAmt` DOUBLE NULL DEFAULT 0,
  `FreeGroupDiscBaht` DOUBLE NULL DEFAULT 0,
  `ItemPoint` DOUBLE NULL DEFAULT 0,
  `GroupPoint` DOUBLE NULL DEFAULT 0,
  `OrderType` VARCHAR(100) NULL,
  `PointByPromType` VARCHAR(100) NULL,
  `PointByPromNo` VARCHAR(100) NULL,
  `PointByPromCode` VARCHAR(100) NULL,
  `AvgDiscComboSet` VARCHAR(100) NULL,
  `last_modified` DATETIME NULL,
  `amountoftax` DOUBLE NULL DEFAULT 0,
  `NetAmountOfTax` DOUBLE NULL DEFAULT 0,
  `OrderQty` DOUBLE NULL DEFAULT 0,
  `PriceOfTax` DOUBLE NULL DEFAULT 0,
  `SuperSKU` VARCHAR(100) NULL,
  `OrderNo` VARCHAR(100) NULL,
  PRIMARY KEY (DocNo, TransacType, Seq, ItemCode)
);

-- A document's lines follow its header when the header is renumbered (Transac.Update_LANRERONo_to_DocNo:
-- an invoice's first print gives it its final number, then marks its lines by that number).
CREATE TRIGGER IF NOT EXISTS `Transac_Header_DocNo` AFTER UPDATE ON `Transac_Header` FOR EACH ROW
  UPDATE Transac_Detail SET DocNo = NEW.DocNo
  WHERE NEW.DocNo <> OLD.DocNo AND DocNo = OLD.DocNo AND TransacType = OLD.TransacType;

CREATE TABLE IF NOT EXISTS `RefundType` (
  RTypeCode VARCHAR(5) NOT NULL PRIMARY KEY,
  RTypeDesc VARCHAR(100) NULL,
  IsIncrement INT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `MonthlyStkBal` (
  VanNo VARCHAR(10) NOT NULL,
  ItemCode VARCHAR(20) NOT NULL,
  Period VARCHAR(7) NOT NULL,
  PackSize INT NULL DEFAULT 0,
  Cost DECIMAL(19,4) NULL DEFAULT 0,
  BFQty INT NULL DEFAULT 0,
  BFVal DECIMAL(19,4) NULL DEFAULT 0,
  ReceivedQty INT NULL DEFAULT 0,
  ReceivedVal DECIMAL(19,4) NULL DEFAULT 0,
  IssuedQty INT NULL DEFAULT 0,
  IssuedVal DECIMAL(19,4) NULL DEFAULT 0,
  BalanceQty INT NULL DEFAULT 0,
  BalanceVal DECIMAL(19,4) NULL DEFAULT 0,
  BFQtyDamage INT NULL DEFAULT 0,
  BFValDamage DECIMAL(19,4) NULL DEFAULT 0,
  ReceivedQtyDamage INT NULL DEFAULT 0,
  ReceivedValDamage DECIMAL(19,4) NULL DEFAULT 0,
  IssuedQtyDamage INT NULL DEFAULT 0,
  IssuedValDamage DECIMAL(19,4) NULL DEFAULT 0,
  BalanceQtyDamage INT NULL DEFAULT 0,
  BalanceValDamage DECIMAL(19,4) NULL DEFAULT 0,
  `MonthlyStkBal` VARCHAR(100) NULL,
  PRIMARY KEY (VanNo, ItemCode, Period)
);

CREATE TABLE IF NOT EXISTS `CustStockHeader` (
  CountNo VARCHAR(20) NOT NULL PRIMARY KEY,
  CountDate VARCHAR(10) NULL,
  SalesNo VARCHAR(10) NULL,
  CustNo VARCHAR(20) NULL,
  `latitude` VARCHAR(100) NULL,
  `longitude` VARCHAR(100) NULL,
  `CountTime` VARCHAR(8) NULL,
  `CountStatus` VARCHAR(100) NULL,
  `Export` VARCHAR(100) NULL,
  `SatelliteTime` VARCHAR(8) NULL,
  `CompanyID` VARCHAR(100) NULL,
  `BranchCode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `CustStockDetail` (
  CountNo VARCHAR(20) NOT NULL,
  ItemCode VARCHAR(20) NOT NULL,
  CountQty INT NULL DEFAULT 0,
  `unitcode` VARCHAR(100) NULL,
  `ExpiredDate` VARCHAR(30) NULL,
  `RetailPrice` DOUBLE NULL DEFAULT 0,
  `NumFacing` DOUBLE NULL DEFAULT 0,
  `LastFlag` VARCHAR(100) NULL,
  `PromType` VARCHAR(100) NULL,
  `PromNo` VARCHAR(100) NULL,
  `PromCorrect` VARCHAR(100) NULL,
  PRIMARY KEY (CountNo, ItemCode)
);

CREATE TABLE IF NOT EXISTS `OrderHistory` (
  SalesNo VARCHAR(10) NOT NULL,
  CustNo VARCHAR(20) NOT NULL,
  InvDate VARCHAR(10) NOT NULL,
  ItemCode VARCHAR(20) NOT NULL,
  PackSize INT NULL DEFAULT 1,
  InvQty INT NULL DEFAULT 0,
  InvNetAmount DECIMAL(19,4) NULL DEFAULT 0,
  BeginStkQty INT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS OrderHistory_del LIKE OrderHistory;

CREATE TABLE IF NOT EXISTS `PromTargetHeader` (
  TargetCode VARCHAR(20) NOT NULL PRIMARY KEY,
  TargetDesc VARCHAR(100) NULL,
  CreatedDate VARCHAR(10) NULL,
  StartDate VARCHAR(10) NULL,
  EndDate VARCHAR(10) NULL,
  Alway TINYINT NULL DEFAULT 0,
  TargetStatus VARCHAR(2) NULL,
  Approved TINYINT NULL DEFAULT 0,
  RefCode VARCHAR(20) NULL,
  UserID VARCHAR(20) NULL,
  Note VARCHAR(255) NULL,
  TargetAmt DECIMAL(19,4) NULL DEFAULT 0,
  ActualAmt DECIMAL(19,4) NULL DEFAULT 0,
  TargetQty INT NULL DEFAULT 0,
  ActualQty INT NULL DEFAULT 0,
  BudgetCode VARCHAR(20) NULL,
  AccountCode VARCHAR(20) NULL,
  SubAccountCode VARCHAR(20) NULL,
  CostCenterCode VARCHAR(20) NULL,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `PromTargetDetail` (
  TargetCode VARCHAR(20) NOT NULL,
  ItemCode VARCHAR(20) NOT NULL,
  TargetAmt DECIMAL(19,4) NULL DEFAULT 0,
  ActualAmt DECIMAL(19,4) NULL DEFAULT 0,
  TargetQty INT NULL DEFAULT 0,
  ActualQty INT NULL DEFAULT 0,
  PRIMARY KEY (TargetCode, ItemCode)
);

CREATE TABLE IF NOT EXISTS `PromTargetSales` (
  TargetCode VARCHAR(20) NOT NULL,
  SalesNo VARCHAR(10) NOT NULL,
  ItemCode VARCHAR(20) NOT NULL,
  TargetAmt DECIMAL(19,4) NULL DEFAULT 0,
  ActualAmt DECIMAL(19,4) NULL DEFAULT 0,
  TargetQty INT NULL DEFAULT 0,
  ActualQty INT NULL DEFAULT 0,
  PRIMARY KEY (TargetCode, SalesNo, ItemCode)
);

-- Tables that the import, export, interface and report classes read or write (Report,
-- ReportGenerateData, GBReportGenerateData, Mac5, MAC5_MPN, MAC5_MIRODEX, Cooperate,
-- DailySalesReport). A table that another block already makes has these classes' columns in
-- its one definition.

CREATE TABLE IF NOT EXISTS `Amphur` (
  ProvCode VARCHAR(50) NULL,
  `AmphurDesc` VARCHAR(200) NULL,
  `AmphurCode` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `Amphur_del` (
  ProvCode VARCHAR(50) NULL,
  AmphurCode VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `Area` (
  AreaCode VARCHAR(50) NULL,
  `AreaDesc` VARCHAR(200) NULL,
  `RegionCode` VARCHAR(100) NULL,
  `CompanyID` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Barcode` (
  ItemCode VARCHAR(50) NULL,
  `ItemBarcode` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Barcode_del` (
  ItemCode VARCHAR(50) NULL,
  ItemBarcode VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `branch` (
  BranchCode VARCHAR(50) NULL,
  `BranchName` VARCHAR(200) NULL,
  `CompanyID` VARCHAR(100) NULL,
  `EmpCode` VARCHAR(100) NULL,
  `EmpName` VARCHAR(200) NULL,
  `PositionName` VARCHAR(200) NULL,
  `ManagerNo` VARCHAR(100) NULL,
  `EmpStatus` VARCHAR(10) NULL,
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
  `TaxBranchID` VARCHAR(100) NULL,
  `IsNew` VARCHAR(10) NULL
);

CREATE TABLE IF NOT EXISTS `Category` (
  ClassCode VARCHAR(50) NULL,
  `CategoryName` VARCHAR(200) NULL,
  `CategoryCode` VARCHAR(100) NULL,
  Target VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `Category_del` (
  CategoryCode VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `Class` (
  ClassCode VARCHAR(50) NULL,
  `ClassName` VARCHAR(200) NULL,
  `Seq` SMALLINT NULL DEFAULT 0,
  `GroupCode` VARCHAR(100) NULL,
  Target VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `Class_del` (
  ClassCode VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `combosetdetail` (
  CSetNo VARCHAR(50) NULL,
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

CREATE TABLE IF NOT EXISTS `combosetdetail_del` (
  CSetNo VARCHAR(50) NULL,
  StepNo INT NULL
);

CREATE TABLE IF NOT EXISTS `combosetgroup` (
  GroupCode VARCHAR(50) NULL,
  `CSetNo` VARCHAR(100) NULL,
  `QtyPerSet` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `combosetgroup_del` (
  GroupCode VARCHAR(50) NULL,
  CSetNo VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `combosetheader` (
  CSetNo VARCHAR(50) NULL,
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

CREATE TABLE IF NOT EXISTS `combosetheader_del` (
  CSetNo VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `customeraddress` (
  CustNo VARCHAR(50) NULL,
  `BranchName` VARCHAR(200) NULL,
  `Addr1` VARCHAR(200) NULL,
  `Addr2` VARCHAR(200) NULL,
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

CREATE TABLE IF NOT EXISTS `custonetime` (
  DocNo VARCHAR(50) NULL,
  `SalesNo` VARCHAR(100) NULL,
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
  `Data` VARCHAR(100) NULL,
  CustNo VARCHAR(50) NULL,
  OneTime SMALLINT NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `DailySalesReport` (
  CustNo VARCHAR(50) NULL,
  Amount DOUBLE NULL,
  CollectCash VARCHAR(50) NULL,
  CollectCheque VARCHAR(50) NULL,
  CollectCredit DOUBLE NULL,
  CollectDisc DOUBLE NULL,
  CustName VARCHAR(200) NULL,
  DiscBaht DOUBLE NULL,
  DiscPer DOUBLE NULL,
  InvDate VARCHAR(10) NULL,
  InvNumber VARCHAR(50) NULL,
  InvStatus VARCHAR(50) NULL,
  NetAmount DOUBLE NULL,
  SalesNo VARCHAR(50) NULL,
  Vat VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `discseqdetail` (
  BreakAmt DOUBLE NULL,
  `DiscSeq` VARCHAR(100) NULL,
  `Promotion` VARCHAR(100) NULL,
  `Step` SMALLINT NULL DEFAULT 0,
  `BreakQty` DOUBLE NULL DEFAULT 0,
  `DiscAmt` DOUBLE NULL DEFAULT 0,
  `DiscPer` DOUBLE NULL DEFAULT 0,
  `FreeQty` DOUBLE NULL DEFAULT 0,
  `FreeItemCode` VARCHAR(100) NULL,
  `FreeUnitCode` VARCHAR(100) NULL,
  `FreeUnitFactor` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `discseqdetail_del` (
  DiscSeq DOUBLE NULL,
  Promotion VARCHAR(50) NULL,
  Step INT NULL
);

CREATE TABLE IF NOT EXISTS `discseqheader` (
  Approved SMALLINT NOT NULL DEFAULT 0,
  `DiscSeq` VARCHAR(100) NULL,
  `FreeItemCode` VARCHAR(100) NULL,
  `PromoStartDate` VARCHAR(30) NULL,
  `PromoEndDate` VARCHAR(30) NULL,
  `IsPromotion` SMALLINT NULL DEFAULT 0,
  `DiscType` VARCHAR(100) NULL,
  `BreakBy` VARCHAR(100) NULL,
  `DiscFor` VARCHAR(100) NULL,
  Description VARCHAR(200) NULL,
  Priority VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `discseqheader_del` (
  DiscSeq DOUBLE NULL
);

CREATE TABLE IF NOT EXISTS `GroupPrice` (
  PriceListNo VARCHAR(50) NULL,
  `PriceListDesc` VARCHAR(200) NULL,
  `Approved` SMALLINT NULL DEFAULT 0,
  `PriceRequest` SMALLINT NULL DEFAULT 0,
  `Alway` SMALLINT NULL DEFAULT 0,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `GroupPrice_del` (
  PriceListNo VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `GroupPriceList` (
  ItemCode VARCHAR(50) NULL,
  `PriceListNo` VARCHAR(100) NULL,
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

CREATE TABLE IF NOT EXISTS `GroupPriceList_del` (
  ItemCode VARCHAR(50) NULL,
  PriceListNo VARCHAR(50) NULL,
  UnitCode VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `Item_del` (
  ItemCode VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `orderheader` (
  DocNo VARCHAR(50) NULL,
  `OrderNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `BranchNo` VARCHAR(100) NULL,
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
  `SumNetTotal` DOUBLE NULL DEFAULT 0,
  DocStatus VARCHAR(50) NULL,
  flag1 VARCHAR(50) NULL,
  TransacType VARCHAR(50) NULL,
  `SlipDate` VARCHAR(30) NULL,
  Flag2 VARCHAR(50) NULL,
  Flag3 VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `Outstanding` (
  CustNo VARCHAR(50) NULL,
  `invdate` VARCHAR(30) NULL,
  `invnumber` VARCHAR(100) NULL,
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
  `InvoiceNo` VARCHAR(100) NULL,
  Export SMALLINT NOT NULL DEFAULT 0,
  Term INT NULL
);

CREATE TABLE IF NOT EXISTS `paymentdetail` (
  bankcode VARCHAR(50) NULL,
  `InvNo` VARCHAR(100) NULL,
  `PaymentType` VARCHAR(100) NULL,
  `CheqNo` VARCHAR(100) NULL,
  `CheqDate` VARCHAR(30) NULL,
  `PaymentAmt` DOUBLE NULL DEFAULT 0,
  `PaymentNo` VARCHAR(100) NULL,
  `PayInBank` VARCHAR(100) NULL,
  `billingno` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `paymentheader` (
  CustNo VARCHAR(50) NULL,
  `PaymentNo` VARCHAR(100) NULL,
  `PaymentDate` VARCHAR(30) NULL,
  `SalesNo` VARCHAR(100) NULL,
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
  `TimeZone` VARCHAR(100) NULL,
  `Latitude` VARCHAR(100) NULL,
  `Longitude` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `person_master` (
  SalesNo VARCHAR(50) NULL,
  `branchcode` VARCHAR(100) NULL,
  `vcode` VARCHAR(100) NULL,
  `position` VARCHAR(100) NULL,
  `vanno` VARCHAR(100) NULL,
  `name` VARCHAR(200) NULL,
  `d` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `person_work` (
  BranchCode VARCHAR(50) NULL,
  `period` VARCHAR(30) NULL,
  `vcode` VARCHAR(100) NULL,
  `d` VARCHAR(100) NULL,
  D01 VARCHAR(20) NULL,
  D02 VARCHAR(20) NULL,
  d03 VARCHAR(20) NULL,
  d04 VARCHAR(20) NULL,
  d05 VARCHAR(20) NULL,
  d06 VARCHAR(20) NULL,
  d07 VARCHAR(20) NULL,
  d08 VARCHAR(20) NULL,
  d09 VARCHAR(20) NULL,
  d10 VARCHAR(20) NULL,
  d11 VARCHAR(20) NULL,
  d12 VARCHAR(20) NULL,
  d13 VARCHAR(20) NULL,
  d14 VARCHAR(20) NULL,
  d15 VARCHAR(20) NULL,
  d16 VARCHAR(20) NULL,
  d17 VARCHAR(20) NULL,
  d18 VARCHAR(20) NULL,
  d19 VARCHAR(20) NULL,
  d20 VARCHAR(20) NULL,
  d21 VARCHAR(20) NULL,
  d22 VARCHAR(20) NULL,
  d23 VARCHAR(20) NULL,
  d24 VARCHAR(20) NULL,
  d25 VARCHAR(20) NULL,
  d26 VARCHAR(20) NULL,
  d27 VARCHAR(20) NULL,
  d28 VARCHAR(20) NULL,
  d29 VARCHAR(20) NULL,
  d30 VARCHAR(20) NULL,
  D31 VARCHAR(20) NULL
);

CREATE TABLE IF NOT EXISTS `ProductGroupItem` (
  ItemCode VARCHAR(50) NULL,
  GroupCode VARCHAR(50) NULL,
  Type VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `PromGroup` (
  GroupCode VARCHAR(50) NULL,
  `GroupDesc` VARCHAR(200) NULL,
  `MinimumSKU` SMALLINT NULL DEFAULT 0,
  `BigUnit` SMALLINT NULL DEFAULT 0,
  `EqualPackSize` SMALLINT NULL DEFAULT 0,
  `AllItem` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `PromGroup_del` (
  GroupCode VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `PromGroupItem` (
  ItemCode VARCHAR(50) NULL,
  `GroupCode` VARCHAR(100) NULL,
  `MinimumOrder` VARCHAR(100) NULL,
  `PromGroupItem` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `PromGroupItem_del` (
  ItemCode VARCHAR(50) NULL,
  GroupCode VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `PromHeader` (
  PromNo VARCHAR(50) NULL,
  `PromType` VARCHAR(100) NULL,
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
  `ActualAmt` DOUBLE NULL DEFAULT 0,
  EndDaily VARCHAR(50) NULL,
  EndPeriod VARCHAR(10) NULL
);

CREATE TABLE IF NOT EXISTS `PromHeader_del` (
  PromNo VARCHAR(50) NULL,
  PromType VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `PromItem` (
  PromNo VARCHAR(50) NULL,
  `PromType` VARCHAR(100) NULL,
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

CREATE TABLE IF NOT EXISTS `PromItem_del` (
  PromNo VARCHAR(50) NULL,
  PromCode VARCHAR(50) NULL,
  PromType VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `PromStep` (
  PromNo VARCHAR(50) NULL,
  `FreeItemCode1` VARCHAR(100) NULL,
  `PromType` VARCHAR(100) NULL,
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

CREATE TABLE IF NOT EXISTS `PromStep_del` (
  PromNo VARCHAR(50) NULL,
  PromCode VARCHAR(50) NULL,
  PromType VARCHAR(50) NULL,
  Step INT NULL
);

CREATE TABLE IF NOT EXISTS `Province` (
  ProvCode VARCHAR(50) NULL,
  `ProvDesc` VARCHAR(200) NULL,
  `AreaCode` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `Province_del` (
  ProvCode VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `Sales` (
  SalesNo VARCHAR(50) NULL,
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

CREATE TABLE IF NOT EXISTS `salesplan` (
  DocNo VARCHAR(50) NULL,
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
  `CustOneTime_DocNo` VARCHAR(100) NULL,
  BranchCode VARCHAR(50) NULL,
  DocDate VARCHAR(10) NULL,
  DocStatus VARCHAR(50) NULL,
  DocTime VARCHAR(8) NULL,
  TransacType VARCHAR(50) NULL,
  visittime VARCHAR(8) NULL
);

CREATE TABLE IF NOT EXISTS `ShopType` (
  ShopTypeCode VARCHAR(50) NULL,
  `GroupCode` VARCHAR(100) NULL,
  `status` SMALLINT NULL DEFAULT 0,
  `CustNo` VARCHAR(100) NULL,
  `ShopTypeName` VARCHAR(200) NULL,
  DiscSeq VARCHAR(100) NULL,
  DiscPromByItem1 VARCHAR(100) NULL,
  DiscPromByItem2 VARCHAR(100) NULL,
  DiscPromByItem3 VARCHAR(100) NULL,
  DiscPromByGroup1 VARCHAR(100) NULL,
  DiscPromByGroup2 VARCHAR(100) NULL,
  DiscPromByGroup3 VARCHAR(100) NULL,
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

CREATE TABLE IF NOT EXISTS `ShopType_del` (
  ShopTypeCode VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `SP_DBName` (
  DBNo INT NULL,
  DBName VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `transport` (
  code VARCHAR(50) NULL,
  `description` TEXT NULL,
  `type` VARCHAR(100) NULL,
  `addr1` VARCHAR(200) NULL,
  `addr2` VARCHAR(200) NULL,
  `contact1` VARCHAR(100) NULL,
  `contact2` VARCHAR(100) NULL,
  `tel` VARCHAR(100) NULL,
  `taxid` VARCHAR(100) NULL,
  `taxbranchid` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `transportdetail` (
  DocNo VARCHAR(50) NULL,
  `refdocno` VARCHAR(100) NULL,
  `shipdate` VARCHAR(30) NULL,
  `shiptime` VARCHAR(8) NULL,
  `note` TEXT NULL,
  `transactype2` VARCHAR(100) NULL,
  `isfree` SMALLINT NULL DEFAULT 0,
  `itemcode` VARCHAR(100) NULL,
  `itemdesc` TEXT NULL,
  `unitname` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `transportheader` (
  DocNo VARCHAR(50) NULL,
  `transportcode` VARCHAR(100) NULL,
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

CREATE TABLE IF NOT EXISTS `Tripgroup` (
  GroupCode VARCHAR(50) NULL,
  `ShopTypeCode` VARCHAR(100) NULL,
  `status` SMALLINT NULL DEFAULT 0,
  `CustNo` VARCHAR(100) NULL,
  `GroupName` VARCHAR(200) NULL,
  `BranchCode` VARCHAR(100) NULL,
  `Seq` SMALLINT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `TripSchedule` (
  SalesNo VARCHAR(50) NULL,
  `GroupCode` VARCHAR(100) NULL,
  `VisitDate` VARCHAR(30) NULL,
  `custno` VARCHAR(100) NULL,
  `last_modified` DATETIME NULL,
  `TripSchedule` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `Unit` (
  UnitCode VARCHAR(50) NULL,
  `UnitName` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `Unit_del` (
  UnitCode VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `UnitOfItem` (
  ItemCode VARCHAR(50) NULL,
  `UnitPrice` DOUBLE NULL DEFAULT 0,
  `UnitCode` VARCHAR(100) NULL,
  `UnitStatus` VARCHAR(10) NULL,
  `Barcode` VARCHAR(100) NULL,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `UnitCost` DOUBLE NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS `UnitOfItem_del` (
  ItemCode VARCHAR(50) NULL,
  UnitCode VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS `Van` (
  VanNo VARCHAR(50) NULL,
  `IsWarehouse` SMALLINT NULL DEFAULT 0,
  `WHCode` VARCHAR(100) NULL,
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

CREATE TABLE IF NOT EXISTS `workingtime` (
  SalesNo VARCHAR(50) NULL,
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
  `last_modified` DATETIME NULL,
  `DocNo` VARCHAR(100) NULL,
  `DocDate` VARCHAR(30) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `VanNo` VARCHAR(100) NULL,
  `TotalAmount` DOUBLE NULL DEFAULT 0,
  `DocStatus` VARCHAR(100) NULL,
  `RefNo` VARCHAR(100) NULL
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
  `last_modified` DATETIME NULL,
  `DocNo` VARCHAR(100) NULL,
  `DocDate` VARCHAR(30) NULL,
  `SalesNo` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `VanNo` VARCHAR(100) NULL,
  `TotalAmount` DOUBLE NULL DEFAULT 0,
  `DocStatus` VARCHAR(100) NULL,
  `RefNo` VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS `CashDisc` (
  `Discount` DOUBLE NULL DEFAULT 0,
  `CreditTerm` SMALLINT NULL DEFAULT 0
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

-- Seed of a first install: one company, which 13 Branch offers for the branches entered (company
-- rows otherwise come only from the head office's import, 83 and 86, and no screen makes one).
INSERT INTO Company (CompanyID, CompanyName) SELECT '01', 'Company' FROM DUAL
  WHERE NOT EXISTS (SELECT 1 FROM Company);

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
  `SalesNo` VARCHAR(100) NULL,
  `custno` VARCHAR(100) NULL,
  `branchno` VARCHAR(100) NULL,
  `VisitedDate` VARCHAR(30) NULL,
  `last_modified` DATETIME NULL,
  `VisitedTime` VARCHAR(8) NULL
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
  `WhsCode` VARCHAR(100) NULL,
  FreeDiscLevel1 DOUBLE NULL DEFAULT 0,
  FreeDiscLevel2 DOUBLE NULL DEFAULT 0,
  FreeDiscLevel3 DOUBLE NULL DEFAULT 0,
  FreeItemDiscPerAmt DOUBLE NULL DEFAULT 0,
  FreeItemDiscBaht DOUBLE NULL DEFAULT 0,
  FreeGroupDiscLevel1 DOUBLE NULL DEFAULT 0,
  FreeGroupDiscLevel2 DOUBLE NULL DEFAULT 0,
  FreeGroupDiscLevel3 DOUBLE NULL DEFAULT 0,
  FreeGroupDiscPerAmt DOUBLE NULL DEFAULT 0,
  FreeGroupDiscBaht DOUBLE NULL DEFAULT 0,
  AvgDiscCoupon DOUBLE NULL DEFAULT 0,
  FreeByStepNo SMALLINT NULL DEFAULT 0,
  OrderType VARCHAR(20) NULL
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

CREATE TABLE IF NOT EXISTS `Period` (
  `PeriodNo` VARCHAR(100) NULL,
  `StartDate` VARCHAR(30) NULL,
  `EndDate` VARCHAR(30) NULL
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

CREATE TABLE IF NOT EXISTS `PromGroupItemView` (
  `BigUnit` SMALLINT NULL DEFAULT 0,
  `GroupCode` VARCHAR(100) NULL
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
  `BranchCode` VARCHAR(100) NULL,
  `RefundTime` VARCHAR(8) NULL,
  `SatelliteTime` VARCHAR(8) NULL,
  `CompanyID` VARCHAR(100) NULL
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
  `TempPaymentNo` VARCHAR(100) NULL,
  ReserveFormat VARCHAR(100) NULL,
  ReserveNo VARCHAR(100) NULL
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
  `Export` SMALLINT NULL DEFAULT 0,
  `ExportedDate` VARCHAR(30) NULL
);

CREATE TABLE IF NOT EXISTS `TripGroupMember` (
  `GroupCode` VARCHAR(100) NULL,
  `CustNo` VARCHAR(100) NULL,
  `SeqNo` SMALLINT NULL DEFAULT 0,
  `last_modified` DATETIME NULL
);

CREATE TABLE IF NOT EXISTS `UnitOfGroup` (
  `GroupCode` VARCHAR(100) NULL,
  `UnitCode` VARCHAR(100) NULL,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  `UnitPrice` DOUBLE NULL DEFAULT 0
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

CREATE TABLE IF NOT EXISTS `Warehouse` (
  `WhsCode` VARCHAR(100) NULL,
  `WhsDesc` VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS `YearMonthBySales` (
  `SalesNo` VARCHAR(100) NULL
);

-- The two menu 3 items the main window shows beside 31..36 (37 collection, 39 IR), allowed to
-- the first login's group ADMIN as the login seed above allows the others.
INSERT IGNORE INTO Menu (MenuID, MenuName, MainMenu, SubMenu, Visible) VALUES
  ('37', '37.Maintain Collection', '03', '', 1),
  ('39', '39.Maintain Create IR', '03', '', 1);
INSERT INTO GroupPermission (GroupID, MenuID, TaskID, Viewed, Created, Modified, Deleted, Approved, Printed)
  SELECT 'ADMIN', MenuID, MenuID, 1, 1, 1, 1, 1, 1 FROM Menu
  WHERE MenuID IN ('37', '39')
  AND NOT EXISTS (SELECT 1 FROM GroupPermission G WHERE G.GroupID = 'ADMIN' AND G.MenuID = Menu.MenuID);

-- The components of a mix product (frmEntryMixProduct, Product.Select/Save/Delete_MixProduct; the
-- reserve order expands a mix into them).
CREATE TABLE IF NOT EXISTS `MixItem` (
  `MixCode` VARCHAR(100) NOT NULL,
  `SeqNo` INT NOT NULL DEFAULT 0,
  `ItemCode` VARCHAR(100) NULL,
  `Qty` INT NULL DEFAULT 0,
  `UnitCode` VARCHAR(100) NULL,
  `UnitFactor` DOUBLE NULL DEFAULT 0,
  PRIMARY KEY (`MixCode`, `SeqNo`)
);
