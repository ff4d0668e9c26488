
-- start-main
-- Login (frmLogin / frmLogin_ReConnection, UserAccount, SimpleHash), the main window's menu
-- permissions (GroupPermission.Select_GroupPermission over Menu, TaskProgram), the user log
-- (UserLog, LANRERO.Save_Log_Login), the system settings (SysConf, SystemConf) and the branch
-- lookups of frmMDIMain.New_Request (Employee, EmpOfBranch, ReqHeader).

CREATE TABLE IF NOT EXISTS UserAccount (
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

CREATE TABLE IF NOT EXISTS GroupAccount (
  GroupID VARCHAR(20) NOT NULL,
  GroupName VARCHAR(100) NULL,
  Active SMALLINT NOT NULL DEFAULT 1,
  PRIMARY KEY (GroupID)
);

CREATE TABLE IF NOT EXISTS Menu (
  MenuID VARCHAR(10) NOT NULL,
  MenuName VARCHAR(200) NULL,
  MainMenu VARCHAR(10) NULL,
  SubMenu VARCHAR(10) NULL,
  Visible SMALLINT NOT NULL DEFAULT 1,
  GroupID VARCHAR(20) NULL,
  PRIMARY KEY (MenuID)
);

CREATE TABLE IF NOT EXISTS TaskProgram (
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

CREATE TABLE IF NOT EXISTS GroupPermission (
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

CREATE TABLE IF NOT EXISTS UserLOG (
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

CREATE TABLE IF NOT EXISTS SysConf (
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
  IsHeadOffice SMALLINT NULL
);

CREATE TABLE IF NOT EXISTS SystemConf (
  Seq INT NOT NULL DEFAULT 0,
  PropertyName VARCHAR(100) NOT NULL,
  Value1 VARCHAR(255) NULL,
  Value2 VARCHAR(255) NULL,
  Value3 VARCHAR(255) NULL,
  PRIMARY KEY (PropertyName)
);

CREATE TABLE IF NOT EXISTS Employee (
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
  PRIMARY KEY (EmpCode)
);

CREATE TABLE IF NOT EXISTS EmpOfBranch (
  EmpCode VARCHAR(20) NOT NULL,
  BranchCode VARCHAR(20) NOT NULL,
  PRIMARY KEY (EmpCode, BranchCode)
);

-- The branch's open stock requests that the main window counts (Request.Exist_Request).
CREATE TABLE IF NOT EXISTS ReqHeader (
  ReqNo VARCHAR(20) NOT NULL,
  SalesNo VARCHAR(20) NULL,
  VanNo VARCHAR(20) NULL,
  BranchCode VARCHAR(20) NULL,
  ReqDate VARCHAR(10) NULL,
  ShipDate VARCHAR(10) NULL,
  ShipTo VARCHAR(200) NULL,
  ReqStatus VARCHAR(1) NULL,
  Export SMALLINT NOT NULL DEFAULT 0,
  PRIMARY KEY (ReqNo)
);

-- Seed of a first login: group ADMIN allowed every menu of the main window, user admin in it.
-- The password hash is SimpleHash.ComputeHash("admin", MD5, salt "QLv7"): Base64 of MD5(password
-- bytes + salt) followed by the salt, which SimpleHash.VerifyHash checks.
INSERT IGNORE INTO GroupAccount (GroupID, GroupName, Active) VALUES ('ADMIN', 'Administrator', 1);
INSERT IGNORE INTO UserAccount (UserID, UserName, Password, GroupID, PwdNeverExpired, Active, EmpCode, NumExpired, DateExpired)
  VALUES ('admin', 'Administrator', 'YBxunIA4nj9pAJzkgreoXlFMdjc=', 'ADMIN', 1, 1, '', 0, '');

INSERT IGNORE INTO Menu (MenuID, MenuName, MainMenu, SubMenu, Visible) VALUES
  ('11', '11.Company', '1', '', 1),
  ('12', '12.Company Bank Account', '1', '', 1),
  ('13', '13.Branch', '1', '', 1),
  ('14', '14.Warehouse', '1', '', 1),
  ('15', '15.Van', '1', '', 1),
  ('16', '16.Supplier', '1', '', 1),
  ('17', '17.Product...', '1', '', 1),
  ('171', '171.Class', '1', '17', 1),
  ('172', '172.Category', '1', '17', 1),
  ('173', '173.Unit', '1', '17', 1),
  ('174', '174.Product', '1', '17', 1),
  ('175', '175.Super SKU', '1', '17', 1),
  ('176', '176.Group of Sales Product', '1', '17', 1),
  ('18', '18.Sales Department...', '1', '', 1),
  ('181', '181.Position Master', '1', '18', 1),
  ('182', '182.Salesman Team', '1', '18', 1),
  ('183', '183.Salesman', '1', '18', 1),
  ('19', '19.Attribute Group', '1', '', 1),
  ('1A', '1A.Customer...', '1', '', 1),
  ('1A1', '1A1.Shop Type', '1', '1A', 1),
  ('1A2', '1A2.Region', '1', '1A', 1),
  ('1A3', '1A3.Area', '1', '1A', 1),
  ('1A4', '1A4.Province', '1', '1A', 1),
  ('1A5', '1A5.Amphur', '1', '1A', 1),
  ('1A6', '1A6.Trip Group', '1', '1A', 1),
  ('1A7', '1A7.Customer', '1', '1A', 1),
  ('1B', '1B.Return Types', '1', '', 1),
  ('1C', '1C.Reason...', '1', '', 1),
  ('1C1', '1C1.For Non-Visit', '1', '1C', 1),
  ('1C2', '1C2.For Must-Sell Product', '1', '1C', 1),
  ('1D', '1D.Bank', '1', '', 1),
  ('1E', '1E.Activity', '1', '', 1),
  ('1F', '1F.Coupon', '1', '', 1),
  ('1G', '1G.Expense', '1', '', 1),
  ('1H', '1H.Sales Volume Range for Report', '1', '', 1),
  ('1I', '1I.Survey', '1', '', 1),
  ('1J', '1J.Issue Master', '1', '', 1),
  ('1K', '1K.Transport', '1', '', 1),
  ('21', '21.Trip Schedule', '2', '', 1),
  ('22', '22.Price List Group', '2', '', 1),
  ('23', '23.Sales Target', '2', '', 1),
  ('24', '24.Broadcast', '2', '', 1),
  ('241', '241.Create Message', '2', '24', 1),
  ('242', '242.Clear Message', '2', '24', 1),
  ('25', '25.Promotion...', '2', '', 1),
  ('251', '251.Budget', '2', '25', 1),
  ('252', '252.Group Of Product', '2', '25', 1),
  ('253', '253.Item Promotion Set I', '2', '25', 1),
  ('254', '254.Item Promotion Set II', '2', '25', 1),
  ('255', '255.Product Group for Promotion Set I', '2', '25', 1),
  ('256', '256.Product Group for Promotion Set II', '2', '25', 1),
  ('257', '257.Direct Ship By Item', '2', '25', 1),
  ('258', '258.Direct Ship By Group', '2', '25', 1),
  ('259', '259.Price List Promotion', '2', '25', 1),
  ('26', '26.Accumulated Purchase Promotion...', '2', '', 1),
  ('261', '261.Accumulated Purchase By Item', '2', '26', 1),
  ('262', '262.Accumulated Purchase By Product Group', '2', '26', 1),
  ('263', '263.Accumulated Point By Item', '2', '26', 1),
  ('264', '264.Accumulated Point By Product Group', '2', '26', 1),
  ('27', '27.Bill Discount', '2', '', 1),
  ('28', '28.Special Free Item', '2', '', 1),
  ('29', '29.Reward Item', '2', '', 1),
  ('2A', '2A.View Accumulate', '2', '', 1),
  ('31', '31.Maintain Outstanding Invoice', '3', '', 1),
  ('32', '32.Maintain Invoice From Order Booking', '3', '', 1),
  ('33', '33.Maintain Credit Note', '3', '', 1),
  ('34', '34.Maintain Purchase Order', '3', '', 1),
  ('35', '35.Maintain Invoice', '3', '', 1),
  ('36', '36.Maintain Transport', '3', '', 1),
  ('41', '41.Goods Received From Supplier [Supplier -> Warehouse]', '4', '', 1),
  ('42', '42.Goods Returned To Supplier [Warehouse -> Supplier]', '4', '', 1),
  ('43', '43.Goods Transferred To Van [Warehouse -> Van]', '4', '', 1),
  ('44', '44.Goods Transferred Between Van [Van -> Van] / Warehouse', '4', '', 1),
  ('45', '45.Goods Returned From Van [Van -> Warehouse]', '4', '', 1),
  ('46', '46.Stock Adjustment', '4', '', 1),
  ('47', '47.Stock Adjustment (Warehouse)', '4', '', 1),
  ('48', '48.Stock Balance View', '4', '', 1),
  ('51', '51.View General Transaction', '5', '', 1),
  ('52', '52.View Price List Request', '5', '', 1),
  ('53', '53.View Salesman Message', '5', '', 1),
  ('54', '54.View and Update New Customer''s GPS Location', '5', '', 1),
  ('55', '55.View and Update Stock Count on Van', '5', '', 1),
  ('56', '56.Synchronization Information', '5', '', 1),
  ('57', '57.View Photo', '5', '', 1),
  ('58', '58.GPS Approved', '5', '', 1),
  ('61', '61.Day-end Data Processing ', '6', '', 1),
  ('71', '71.Master Report', '7', '', 1),
  ('711', '711.Product', '7', '71', 1),
  ('712', '712.Customer', '7', '71', 1),
  ('72', '72.Sales Report', '7', '', 1),
  ('721', '721.Summary Sales Report By Salesman', '7', '72', 1),
  ('722', '722.Summary Sales Report By Salesman / Class / Category', '7', '72', 1),
  ('723', '723.Summary Sales Report By Category / Item', '7', '72', 1),
  ('724', '724.Sales Report By Salesman / Customer', '7', '72', 1),
  ('725', '725.Summary Sales && Free Report By Salesman / Customer / Item', '7', '72', 1),
  ('726', '726.Sales Report By Salesman / Date / Sales Order', '7', '72', 1),
  ('727', '727.Summary Sales Report By Date / Salesman / Category / Item', '7', '72', 1),
  ('728', '728.Sales Order Document <Cash / Cheque Customer>', '7', '72', 1),
  ('729', '729.Sales Order Document <Credit Customer>', '7', '72', 1),
  ('72A', '72A.Sales Order Document <Order Booking Customer>', '7', '72', 1),
  ('72B', '72B.Sales Report By Salesman / Shop Type', '7', '72', 1),
  ('72C', '72C.Days Sales Of Inventory (DSI)', '7', '72', 1),
  ('72D', '72D.Number of Invoice Report By Shop Type', '7', '72', 1),
  ('72E', '72E.Month to Date Sales Report By Branch / Item', '7', '72', 1),
  ('72F', '72F.Sales & Stock On Van Report By Van / Sales Order / Item', '7', '72', 1),
  ('72G', '7K.Tax Report', '7', '72', 1),
  ('72H', '72H.Customer Got Free Item In Each Month Report By Salesman', '7', '72', 1),
  ('72I', '72I.Customer Bought  Item In Each Month Report By Salesman', '7', '72', 1),
  ('72J', '72J.Summary Sales Order In Each Month Report By Salesman', '7', '72', 1),
  ('72K', '72K.Daily Sales On Time Report By Customer / Item', '7', '72', 1),
  ('72L', '72L.Daily Sales And Free Report By Customer / Date ', '7', '72', 1),
  ('72M', '72M.Summary Sales By Branch / Visited / Effectived', '7', '72', 1),
  ('72N', '72M.Summary Sales By Branch / Visited / Effectived', '7', '72', 1),
  ('73', '73.Goods Returned Report', '7', '', 1),
  ('731', '731.Goods Returned Document <Cash / Cheque Customer>', '7', '73', 1),
  ('732', '732.Goods Returned Document <Credit Customer>', '7', '73', 1),
  ('733', '733.Goods Returned Document <Order Booking Customer>', '7', '73', 1),
  ('734', '734.Summary Goods Returned Report By Date / Salesman', '7', '73', 1),
  ('735', '735.Summary Goods Returned Report By Date / Item', '7', '73', 1),
  ('736', '736.Summary Goods Returned Report By Date / Customer / Item', '7', '73', 1),
  ('74', '74.Case And Bottle Guarantee Report ', '7', '', 1),
  ('741', '741.Summary Case Guarantee Report By Date / Salesman', '7', '74', 1),
  ('742', '742.Summary Case Guarantee Report By Customer / Sales Order <Credit Customer>', '7', '74', 1),
  ('743', '743.Summary Case Guarantee Report By Date / Salesman', '7', '74', 1),
  ('744', '744.Summary Bottle Buy Back Report By Date / Salesman', '7', '74', 1),
  ('75', '75.Money Collection Report', '7', '', 1),
  ('751', '751.Daily Money Collection Report By Salesman', '7', '75', 1),
  ('752', '752.Daily Money Collection By Salesman / Date / Invoice', '7', '75', 1),
  ('753', '753.Summary Money Collection Report By Salesman', '7', '75', 1),
  ('754', '754.Summary Money Collection Report By Salesman / Date / Customer', '7', '75', 1),
  ('755', '755.Daily Cheque Collection Report By Salesman', '7', '75', 1),
  ('756', '756.Outstanding Report By Trip Group / Customer / Invoice', '7', '75', 1),
  ('76', '76.Stock Report', '7', '', 1),
  ('761', '761.Van', '7', '76', 1),
  ('7611', '7611.Stock Transferred To Van Report', '7', '761', 1),
  ('7612', '7612.Stock Returned From Van Report', '7', '761', 1),
  ('7613', '7613.Stock On Van Adjustment (Manual) Report', '7', '761', 1),
  ('7614', '7614.Stock Balance (Van) Report By Van', '7', '761', 1),
  ('7615', '7615.Summary Stock Balance (Van) Report', '7', '761', 1),
  ('7616', '7616.Stock Card (Van )Report', '7', '761', 1),
  ('7617', '7617.Stock Movement (Van) Report', '7', '761', 1),
  ('7618', '7618.Stock Discrepancy (From PDA) Report', '7', '761', 1),
  ('7619', '7619.Stock Adjustment (From PDA) Report', '7', '761', 1),
  ('762', '762.Warehouse', '7', '76', 1),
  ('7621', '7621.Goods Received From Supplier Report', '7', '762', 1),
  ('7622', '7622.Goods Returned To Supplier Report', '7', '762', 1),
  ('7623', '7623.Stock In Warehouse Adjustment (Manual) Report', '7', '762', 1),
  ('7624', '7624.Stock Balance (Warehouse) Report By Warehouse', '7', '762', 1),
  ('7625', '7625.Summary Stock Balance (Warehouse) Report', '7', '762', 1),
  ('7626', '7626.Stock Card (Warehouse) Report', '7', '762', 1),
  ('7627', '7627.Stock Movement (Warehouse) Report', '7', '762', 1),
  ('763', '763.Branch', '7', '76', 1),
  ('7631', '7631.Stock Balance (Branch) Report By Branch', '7', '763', 1),
  ('7632', '7632.Summary Stock Balance (Branch) Report', '7', '763', 1),
  ('77', '77.Coupon Report', '7', '', 1),
  ('78', '78.Customer Visit Report', '7', '', 1),
  ('781', '781.Customer Visit Report By Salesman', '7', '78', 1),
  ('782', '782.Customer Visit Analysis Report', '7', '78', 1),
  ('79', '79.Sales Target Report', '7', '', 1),
  ('7A', '7A.Special Free Item Quota Report', '7', '', 1),
  ('7B', '7B.Summary Goods Exchanged Report By Salesman / Item', '7', '', 1),
  ('7C', '7C.Daily Expense and Other Income Report', '7', '', 1),
  ('7D', '7D.Customer Stock Report', '7', '', 1),
  ('7E', '7E.GIS Report <Google Earth>', '7', '', 1),
  ('7E1', '7E1.Salesman Movement Tracking (Online)', '7', '7E', 1),
  ('7E2', '7E2.Salesman Movement Tracking (Offline)', '7', '7E', 1),
  ('7E3', '7E3.Salesman Daily Operation Tracking', '7', '7E', 1),
  ('7E4', '7E4.Customer Location', '7', '7E', 1),
  ('7E5', '7E5.Customer Location Based On Sales Volume', '7', '7E', 1),
  ('7F', '7F.GIS Report <Google Map>', '7', '', 1),
  ('7F1', '7F1.Salesman Movement Tracking (Online)', '7', '7F', 1),
  ('7F2', '7F2.Salesman Movement Tracking (Offline)', '7', '7F', 1),
  ('7F3', '7F3.Salesman Daily Operation Tracking', '7', '7F', 1),
  ('7F4', '7F4.Customer Location', '7', '7F', 1),
  ('7F5', '7F5.Customer Location Based On Sales Volume', '7', '7F', 1),
  ('7G', '7G.Last Synchronized Report', '7', '', 1),
  ('7H', '7H.View User Log', '7', '', 1),
  ('7I', '7I.Distribution Report', '7', '', 1),
  ('7I1', '7I1.Distribution By Call Card', '7', '7I', 1),
  ('7I2', '7I2.Distribution By Sales', '7', '7I', 1),
  ('7I3', '7I3.Distribution By All', '7', '7I', 1),
  ('7J', '7J.Consolidate Report', '7', '', 1),
  ('7J1', '7J1.Stock Balance Report', '7', '7J', 1),
  ('7J2', '7J2.Summary Report By Class / Category', '7', '7J', 1),
  ('7J3', '7J3.Summary Report By Category / Item', '7', '7J', 1),
  ('7J4', '7J4.Summary Goods Return Report By Class / Category', '7', '7J', 1),
  ('7J5', '7J5.Summary Goods Return Report By Category / Item', '7', '7J', 1),
  ('7J6', '7J6.Customer Location', '7', '7J', 1),
  ('7J7', '7J7.Customer Location Based On Sales Volume', '7', '7J', 1),
  ('7K', '7K.Tax Report', '7', '', 1),
  ('7K1', '7K1.Sales Tax Report', '7', '7K', 1),
  ('7K2', '7K2.Purchase Tax Report', '7', '7K', 1),
  ('7K3', '7K3.Sales Tax Report <Full>', '7', '7K', 1),
  ('7Z', '7Z.Custom Report', '7', '', 1),
  ('7Z1', '7Z1.Sales Working', '7', '7Z', 1),
  ('7Z2', '7Z2.Summary Transfer and Collection', '7', '7Z', 1),
  ('81', '81.Import Master Data <Text>', '8', '', 1),
  ('82', '82.Export Transaction Data <Text>', '8', '', 1),
  ('83', '83.Import Master Data <SQL>', '8', '', 1),
  ('84', '84.Export Transaction Data <SQL>', '8', '', 1),
  ('85', '85.Import Master Data <Excel xlsx>', '8', '', 1),
  ('86', '86.Receive Data From Head Office', '8', '', 1),
  ('87', '87.Set Path', '8', '', 1),
  ('88', '88.Cooperate Update', '8', '', 1),
  ('89', '89.Export Transaction Data <Text-QAD>', '8', '', 1),
  ('8A', '8A.Export Transaction Data <Excel Pivot>', '8', '', 1),
  ('8B', '8B.Interface Data with MAC5', '8', '', 1),
  ('8C', '8C.Export Invoice Transaction To TL<Excel .xlsx>', '8', '', 1),
  ('8D', '8D.Export Transaction Data <Excel .xlsx>', '8', '', 1),
  ('91', '91.System Configuration', '9', '', 1),
  ('92', '92.Back Office Document Format', '9', '', 1),
  ('93', '93.Security...', '9', '', 1),
  ('931', '931.Group Account', '9', '93', 1),
  ('932', '932.User Account', '9', '93', 1);

INSERT IGNORE INTO GroupPermission (GroupID, MenuID, TaskID, Viewed, Created, Modified, Deleted, Approved, Printed)
  SELECT 'ADMIN', MenuID, MenuID, 1, 1, 1, 1, 1, 1 FROM Menu
  WHERE NOT EXISTS (SELECT 1 FROM GroupPermission G WHERE G.GroupID = 'ADMIN' AND G.MenuID = Menu.MenuID);

-- gen002
-- Tables the day-end generator (002_SmartGenerateDATAEndPeriod) reads and writes: end of period
-- (Transac_Header/Detail, MonthlyStkBal, SystemConf, RefundType), call card (OrderHistory,
-- OrderHistory_del, Customer averages, CustStockHeader/Detail, Item), special free item targets
-- (PromTarget*) and the log (UserLOG). Dates the code compares as text are 'yyyy/mm/dd'.
CREATE TABLE IF NOT EXISTS SystemConf (
  PropertyName VARCHAR(50) NOT NULL PRIMARY KEY,
  Value1 VARCHAR(255) NULL,
  Value2 VARCHAR(255) NULL,
  Value3 VARCHAR(255) NULL
);

CREATE TABLE IF NOT EXISTS UserLOG (
  Seq INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  UserID VARCHAR(20) NULL,
  LogDate VARCHAR(10) NULL,
  LogTime VARCHAR(8) NULL,
  MainMenu VARCHAR(100) NULL,
  TaskID VARCHAR(50) NULL,
  ScreenName VARCHAR(100) NULL,
  ChangeData TEXT NULL,
  CmdText TEXT NULL,
  Viewed SMALLINT NULL,
  Created SMALLINT NULL,
  Modified SMALLINT NULL,
  Deleted SMALLINT NULL,
  Approved SMALLINT NULL,
  Status VARCHAR(2) NULL
);

CREATE TABLE IF NOT EXISTS Item (
  ItemCode VARCHAR(20) NOT NULL PRIMARY KEY,
  ItemDesc VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS Customer (
  CustNo VARCHAR(20) NOT NULL PRIMARY KEY,
  CustName VARCHAR(100) NULL,
  AvgItem INT NULL DEFAULT 0,
  AvgSale DECIMAL(19,4) NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS Transac_Header (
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
  last_modified TIMESTAMP NOT NULL DEFAULT CURRENT_TIMESTAMP ON UPDATE CURRENT_TIMESTAMP,
  PRIMARY KEY (DocNo, TransacType)
);

CREATE TABLE IF NOT EXISTS Transac_Detail (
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
  PRIMARY KEY (DocNo, TransacType, Seq, ItemCode)
);

CREATE TABLE IF NOT EXISTS RefundType (
  RTypeCode VARCHAR(5) NOT NULL PRIMARY KEY,
  RTypeDesc VARCHAR(100) NULL,
  IsIncrement INT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS MonthlyStkBal (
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
  PRIMARY KEY (VanNo, ItemCode, Period)
);

CREATE TABLE IF NOT EXISTS CustStockHeader (
  CountNo VARCHAR(20) NOT NULL PRIMARY KEY,
  CountDate VARCHAR(10) NULL,
  SalesNo VARCHAR(10) NULL,
  CustNo VARCHAR(20) NULL
);

CREATE TABLE IF NOT EXISTS CustStockDetail (
  CountNo VARCHAR(20) NOT NULL,
  ItemCode VARCHAR(20) NOT NULL,
  CountQty INT NULL DEFAULT 0,
  PRIMARY KEY (CountNo, ItemCode)
);

CREATE TABLE IF NOT EXISTS OrderHistory (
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

CREATE TABLE IF NOT EXISTS PromTargetHeader (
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
  CostCenterCode VARCHAR(20) NULL
);

CREATE TABLE IF NOT EXISTS PromTargetDetail (
  TargetCode VARCHAR(20) NOT NULL,
  ItemCode VARCHAR(20) NOT NULL,
  TargetAmt DECIMAL(19,4) NULL DEFAULT 0,
  ActualAmt DECIMAL(19,4) NULL DEFAULT 0,
  TargetQty INT NULL DEFAULT 0,
  ActualQty INT NULL DEFAULT 0,
  PRIMARY KEY (TargetCode, ItemCode)
);

CREATE TABLE IF NOT EXISTS PromTargetSales (
  TargetCode VARCHAR(20) NOT NULL,
  SalesNo VARCHAR(10) NOT NULL,
  ItemCode VARCHAR(20) NOT NULL,
  TargetAmt DECIMAL(19,4) NULL DEFAULT 0,
  ActualAmt DECIMAL(19,4) NULL DEFAULT 0,
  TargetQty INT NULL DEFAULT 0,
  ActualQty INT NULL DEFAULT 0,
  PRIMARY KEY (TargetCode, SalesNo, ItemCode)
);

-- sales
-- The reserve order's running number (frmMaintainReserveOrder through DocNumber.GenDocNo and
-- UpdateDocNo with TransactionType.CreateReserve): its format and last number per branch, beside
-- the other document formats of RunningNumber (data-core block).
ALTER TABLE IF EXISTS RunningNumber ADD COLUMN IF NOT EXISTS ReserveFormat VARCHAR(100) NULL;
ALTER TABLE IF EXISTS RunningNumber ADD COLUMN IF NOT EXISTS ReserveNo VARCHAR(100) NULL;
