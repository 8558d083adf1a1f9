-- The product manager's database (AppSettings ConnStr), for MariaDB behind the SQL Server
-- stand-in (stubs/sqlserver). Tables, the procedures the program calls, and seed rows.
-- A procedure whose COMMENT reads "tsql: a, b*" receives T-SQL text in those parameters; the
-- stand-in gives it the same rewrite as a statement (b* after one level of quote un-doubling).
-- Procedure parameters are NULL where the program sends none or asks for the default.
SET SESSION sql_mode = 'NO_BACKSLASH_ESCAPES,NO_ENGINE_SUBSTITUTION';
SET NAMES utf8mb4;

DELIMITER $$
-- Text from the program to numbers and dates: '' is NULL; dates in the formats the program
-- writes (2024-05-06 13:45:12, 2024/5/6 13:45:12, 5/6/2024 1:45:12 PM, 2024-05-06 01:45:12).
CREATE FUNCTION standin_decimal(v TEXT) RETURNS DECIMAL(18,4) DETERMINISTIC
    RETURN IF(TRIM(IFNULL(v, '')) = '', NULL, CAST(TRIM(v) AS DECIMAL(18,4)))$$
CREATE FUNCTION standin_int(v TEXT) RETURNS INT DETERMINISTIC
    RETURN IF(TRIM(IFNULL(v, '')) = '', NULL, CAST(TRIM(v) AS SIGNED))$$
CREATE FUNCTION standin_bit(v TEXT) RETURNS BOOLEAN DETERMINISTIC
    RETURN LOWER(TRIM(IFNULL(v, ''))) IN ('1', 'true')$$
CREATE FUNCTION standin_date(v TEXT) RETURNS DATETIME DETERMINISTIC
    RETURN IF(TRIM(IFNULL(v, '')) = '', NULL, COALESCE(
        STR_TO_DATE(TRIM(v), '%Y-%m-%d %H:%i:%s'), STR_TO_DATE(TRIM(v), '%Y/%c/%e %H:%i:%s'),
        STR_TO_DATE(TRIM(v), '%c/%e/%Y %r'), STR_TO_DATE(TRIM(v), '%c/%e/%Y %H:%i:%s'),
        STR_TO_DATE(TRIM(v), '%Y-%m-%d'), STR_TO_DATE(TRIM(v), '%Y/%c/%e'), STR_TO_DATE(TRIM(v), '%c/%e/%Y')))$$

-- One page of SELECT colums FROM tbl [WHERE filter] [ORDER BY sort]; itemCount is the number of
-- rows the filter matches.
CREATE PROCEDURE standin_page(IN tbl TEXT, IN colums TEXT, IN filter TEXT, IN sort TEXT,
    IN page INT, IN pagesize INT, OUT itemCount INT)
BEGIN
    SET @standin_where = IF(TRIM(IFNULL(filter, '')) = '', '', CONCAT(' WHERE ', filter));
    SET @standin_sql = CONCAT('SELECT COUNT(*) INTO @standin_count FROM ', tbl, @standin_where);
    PREPARE standin_stmt FROM @standin_sql; EXECUTE standin_stmt; DEALLOCATE PREPARE standin_stmt;
    SET itemCount = @standin_count;
    SET @standin_sql = CONCAT('SELECT ', IF(TRIM(IFNULL(colums, '')) = '', '*', colums), ' FROM ', tbl, @standin_where,
        IF(TRIM(IFNULL(sort, '')) = '', '', CONCAT(' ORDER BY ', sort)),
        ' LIMIT ', (GREATEST(IFNULL(page, 1), 1) - 1) * IFNULL(pagesize, 1000000), ', ', IFNULL(pagesize, 1000000));
    PREPARE standin_stmt FROM @standin_sql; EXECUTE standin_stmt; DEALLOCATE PREPARE standin_stmt;
END$$

-- Runs one SELECT given as text.
CREATE PROCEDURE standin_select(IN sql_text TEXT)
BEGIN
    SET @standin_sql = sql_text;
    PREPARE standin_stmt FROM @standin_sql; EXECUTE standin_stmt; DEALLOCATE PREPARE standin_stmt;
END$$
DELIMITER ;

-- ---- operators, company ----
CREATE TABLE Operators (
    id INT AUTO_INCREMENT PRIMARY KEY,
    OpNo VARCHAR(50) NOT NULL,
    OpName VARCHAR(10) NOT NULL DEFAULT '',
    Pwd VARCHAR(200) NOT NULL,
    RoseType VARCHAR(2000) NOT NULL DEFAULT '',
    OpNameEn VARCHAR(50) NOT NULL DEFAULT ''
);
CREATE TABLE Company (
    id INT AUTO_INCREMENT PRIMARY KEY,
    CompanyName VARCHAR(100) NOT NULL,
    CompanyNameEn VARCHAR(100) NOT NULL DEFAULT '',
    tel VARCHAR(50) NOT NULL DEFAULT '', fax VARCHAR(50) NOT NULL DEFAULT '',
    email VARCHAR(50) NOT NULL DEFAULT '', addr VARCHAR(200) NOT NULL DEFAULT '', webUrl VARCHAR(100) NOT NULL DEFAULT ''
);

DELIMITER $$
CREATE PROCEDURE Operator_ADD(OUT id INT, IN OpNo VARCHAR(50), IN OpName VARCHAR(10), IN Pwd VARCHAR(200),
    IN RoseType VARCHAR(2000), IN OpNameEn VARCHAR(50))
BEGIN
    INSERT INTO Operators (OpNo, OpName, Pwd, RoseType, OpNameEn)
    VALUES (OpNo, IFNULL(OpName, ''), Pwd, IFNULL(RoseType, ''), IFNULL(OpNameEn, ''));
    SET id = LAST_INSERT_ID();
END$$
CREATE PROCEDURE Operator_Update(IN id INT, IN OpNo VARCHAR(50), IN OpName VARCHAR(10), IN Pwd VARCHAR(200),
    IN RoseType VARCHAR(2000), IN OpNameEn VARCHAR(50))
    UPDATE Operators o SET o.OpNo = OpNo, o.OpName = IFNULL(OpName, ''), o.Pwd = IFNULL(Pwd, o.Pwd),
        o.RoseType = IFNULL(RoseType, ''), o.OpNameEn = IFNULL(OpNameEn, '') WHERE o.id = id$$
CREATE PROCEDURE Operator_Delete(IN id INT)
    DELETE FROM Operators WHERE Operators.id = id$$
CREATE PROCEDURE Operator_GetModel(IN id INT)
    SELECT o.id, o.OpNo, o.OpName, o.Pwd, o.RoseType, o.OpNameEn FROM Operators o WHERE o.id = id$$
CREATE PROCEDURE Operator_GetList()
    SELECT id, OpNo, OpName, Pwd, RoseType, OpNameEn FROM Operators ORDER BY id$$
CREATE PROCEDURE Operator_CheckAccountName(IN Account VARCHAR(50), OUT IsExist BOOLEAN, IN id INT)
    SET IsExist = EXISTS(SELECT 1 FROM Operators o WHERE o.OpNo = Account AND o.id <> IFNULL(id, 0))$$
CREATE PROCEDURE Operator_getAccountInfo(IN Account VARCHAR(50))
    SELECT o.id, o.OpNo, o.OpName, o.Pwd, o.RoseType, o.OpNameEn FROM Operators o WHERE o.OpNo = Account$$
CREATE PROCEDURE MainText()
    SELECT CompanyName FROM Company ORDER BY id LIMIT 1$$
CREATE PROCEDURE Company_GetModel()
    SELECT id, CompanyName, CompanyNameEn, tel, fax, email, addr, webUrl FROM Company ORDER BY id LIMIT 1$$
-- The one company row, made when there is none.
CREATE PROCEDURE Company_Update(IN CompanyName VARCHAR(100), IN CompanyNameEn VARCHAR(100), IN tel VARCHAR(50),
    IN fax VARCHAR(50), IN email VARCHAR(50), IN addr VARCHAR(200), IN webUrl VARCHAR(100))
BEGIN
    IF NOT EXISTS(SELECT 1 FROM Company) THEN INSERT INTO Company (CompanyName) VALUES (CompanyName); END IF;
    UPDATE Company c SET c.CompanyName = CompanyName, c.CompanyNameEn = IFNULL(CompanyNameEn, ''), c.tel = IFNULL(tel, ''),
        c.fax = IFNULL(fax, ''), c.email = IFNULL(email, ''), c.addr = IFNULL(addr, ''), c.webUrl = IFNULL(webUrl, '')
    WHERE c.id = (SELECT MIN(id) FROM (SELECT id FROM Company) k);
END$$
DELIMITER ;

-- ---- customers and suppliers, each with a category tree ----
CREATE TABLE CustomerSort (id INT AUTO_INCREMENT PRIMARY KEY, pid INT NOT NULL DEFAULT 0, sortName VARCHAR(50) NOT NULL);
CREATE TABLE ProviderSort (id INT AUTO_INCREMENT PRIMARY KEY, pid INT NOT NULL DEFAULT 0, sortName VARCHAR(50) NOT NULL);
CREATE TABLE Customers (
    Id INT AUTO_INCREMENT PRIMARY KEY, intno VARCHAR(20) NOT NULL DEFAULT '', CompanyName VARCHAR(100) NOT NULL,
    CustomerSid INT NOT NULL DEFAULT 0, tel VARCHAR(50) NOT NULL DEFAULT '', fax VARCHAR(50) NOT NULL DEFAULT '',
    mobile VARCHAR(50) NOT NULL DEFAULT '', linkman VARCHAR(50) NOT NULL DEFAULT '', email VARCHAR(50) NOT NULL DEFAULT '',
    addr VARCHAR(50) NOT NULL DEFAULT '', bankname VARCHAR(50) NOT NULL DEFAULT '', bankAccount VARCHAR(50) NOT NULL DEFAULT '',
    taxNo VARCHAR(50) NOT NULL DEFAULT '', webUrl VARCHAR(100) NOT NULL DEFAULT '', nation VARCHAR(200) NOT NULL DEFAULT '',
    moneyType VARCHAR(10) NOT NULL DEFAULT '', remark TEXT NULL, qq VARCHAR(50) NOT NULL DEFAULT '', msn VARCHAR(50) NOT NULL DEFAULT ''
);
CREATE TABLE Provider LIKE Customers;
ALTER TABLE Provider CHANGE CustomerSid ProviderSid INT NOT NULL DEFAULT 0;

DELIMITER $$
CREATE PROCEDURE Customers_ADD(OUT Id INT, IN intno VARCHAR(20), IN CustomerSid INT, IN CompanyName VARCHAR(100), IN tel VARCHAR(50), IN fax VARCHAR(50), IN mobile VARCHAR(50), IN linkman VARCHAR(50), IN email VARCHAR(50), IN addr VARCHAR(50), IN bankname VARCHAR(50), IN bankAccount VARCHAR(50), IN taxNo VARCHAR(50), IN webUrl VARCHAR(100), IN nation VARCHAR(200), IN moneyType VARCHAR(10), IN remark TEXT, IN qq VARCHAR(50), IN msn VARCHAR(50))
BEGIN
    INSERT INTO Customers (intno, CustomerSid, CompanyName, tel, fax, mobile, linkman, email, addr, bankname, bankAccount, taxNo, webUrl, nation, moneyType, remark, qq, msn) VALUES (IFNULL(intno, ''), IFNULL(CustomerSid, 0), CompanyName, IFNULL(tel, ''), IFNULL(fax, ''), IFNULL(mobile, ''), IFNULL(linkman, ''), IFNULL(email, ''), IFNULL(addr, ''), IFNULL(bankname, ''), IFNULL(bankAccount, ''), IFNULL(taxNo, ''), IFNULL(webUrl, ''), IFNULL(nation, ''), IFNULL(moneyType, ''), IFNULL(remark, ''), IFNULL(qq, ''), IFNULL(msn, ''));
    SET Id = LAST_INSERT_ID();
END$$
CREATE PROCEDURE Customers_Update(IN Id INT, IN intno VARCHAR(20), IN CustomerSid INT, IN CompanyName VARCHAR(100), IN tel VARCHAR(50), IN fax VARCHAR(50), IN mobile VARCHAR(50), IN linkman VARCHAR(50), IN email VARCHAR(50), IN addr VARCHAR(50), IN bankname VARCHAR(50), IN bankAccount VARCHAR(50), IN taxNo VARCHAR(50), IN webUrl VARCHAR(100), IN nation VARCHAR(200), IN moneyType VARCHAR(10), IN remark TEXT, IN qq VARCHAR(50), IN msn VARCHAR(50))
    UPDATE Customers t SET t.intno = IFNULL(intno, t.intno), t.CustomerSid = IFNULL(CustomerSid, t.CustomerSid), t.CompanyName = IFNULL(CompanyName, t.CompanyName), t.tel = IFNULL(tel, t.tel), t.fax = IFNULL(fax, t.fax), t.mobile = IFNULL(mobile, t.mobile), t.linkman = IFNULL(linkman, t.linkman), t.email = IFNULL(email, t.email), t.addr = IFNULL(addr, t.addr), t.bankname = IFNULL(bankname, t.bankname), t.bankAccount = IFNULL(bankAccount, t.bankAccount), t.taxNo = IFNULL(taxNo, t.taxNo), t.webUrl = IFNULL(webUrl, t.webUrl), t.nation = IFNULL(nation, t.nation), t.moneyType = IFNULL(moneyType, t.moneyType), t.remark = IFNULL(remark, t.remark), t.qq = IFNULL(qq, t.qq), t.msn = IFNULL(msn, t.msn) WHERE t.Id = Id$$
CREATE PROCEDURE Customers_Delete(IN Id INT)
    DELETE FROM Customers WHERE Customers.Id = Id$$
CREATE PROCEDURE Customers_GetModel(IN Id INT)
    SELECT * FROM Customers t WHERE t.Id = Id$$
CREATE PROCEDURE Customers_GetList(IN page INT, IN pagesize INT, IN filter TEXT, IN sort TEXT, OUT itemCount INT,
    IN colums TEXT, IN tableName VARCHAR(50), IN keyColum VARCHAR(50)) COMMENT 'tsql: filter, sort, colums'
    CALL standin_page(IFNULL(tableName, 'Customers'), colums, filter, IF(TRIM(IFNULL(sort, '')) = '', IFNULL(keyColum, 'Id'), sort), page, pagesize, itemCount)$$
CREATE PROCEDURE Customers_GetAreaList()
    SELECT DISTINCT nation FROM Customers WHERE nation <> '' ORDER BY nation$$
CREATE PROCEDURE Customers_CheckCompanyName(IN companyName VARCHAR(100), OUT IsExist BOOLEAN, IN companyId INT)
    SET IsExist = EXISTS(SELECT 1 FROM Customers t WHERE t.CompanyName = companyName AND t.Id <> IFNULL(companyId, 0))$$
CREATE PROCEDURE CustomerSort_ADD(OUT id INT, IN pid INT, IN SortName VARCHAR(50))
BEGIN
    INSERT INTO CustomerSort (pid, sortName) VALUES (IFNULL(pid, 0), SortName);
    SET id = LAST_INSERT_ID();
END$$
CREATE PROCEDURE CustomerSort_Update(IN id INT, IN pid INT, IN SortName VARCHAR(50))
    UPDATE CustomerSort s SET s.pid = IFNULL(pid, s.pid), s.sortName = SortName WHERE s.id = id$$
CREATE PROCEDURE CustomerSort_Delete(IN id INT)
    DELETE FROM CustomerSort WHERE CustomerSort.id = id$$
CREATE PROCEDURE CustomerSort_GetModel(IN id INT)
    SELECT s.id, s.pid, s.sortName FROM CustomerSort s WHERE s.id = id$$
CREATE PROCEDURE CustomerSort_GetList()
    SELECT id, pid, sortName FROM CustomerSort ORDER BY pid, id$$
CREATE PROCEDURE CustomerSort_HasCompanyInSort(IN sortId INT, OUT IsExist BOOLEAN)
    SET IsExist = EXISTS(SELECT 1 FROM Customers t WHERE t.CustomerSid = sortId)$$
CREATE PROCEDURE Provider_ADD(OUT Id INT, IN intno VARCHAR(20), IN ProviderSid INT, IN CompanyName VARCHAR(100), IN tel VARCHAR(50), IN fax VARCHAR(50), IN mobile VARCHAR(50), IN linkman VARCHAR(50), IN email VARCHAR(50), IN addr VARCHAR(50), IN bankname VARCHAR(50), IN bankAccount VARCHAR(50), IN taxNo VARCHAR(50), IN webUrl VARCHAR(100), IN nation VARCHAR(200), IN moneyType VARCHAR(10), IN remark TEXT, IN qq VARCHAR(50), IN msn VARCHAR(50))
BEGIN
    INSERT INTO Provider (intno, ProviderSid, CompanyName, tel, fax, mobile, linkman, email, addr, bankname, bankAccount, taxNo, webUrl, nation, moneyType, remark, qq, msn) VALUES (IFNULL(intno, ''), IFNULL(ProviderSid, 0), CompanyName, IFNULL(tel, ''), IFNULL(fax, ''), IFNULL(mobile, ''), IFNULL(linkman, ''), IFNULL(email, ''), IFNULL(addr, ''), IFNULL(bankname, ''), IFNULL(bankAccount, ''), IFNULL(taxNo, ''), IFNULL(webUrl, ''), IFNULL(nation, ''), IFNULL(moneyType, ''), IFNULL(remark, ''), IFNULL(qq, ''), IFNULL(msn, ''));
    SET Id = LAST_INSERT_ID();
END$$
CREATE PROCEDURE Provider_Update(IN Id INT, IN intno VARCHAR(20), IN ProviderSid INT, IN CompanyName VARCHAR(100), IN tel VARCHAR(50), IN fax VARCHAR(50), IN mobile VARCHAR(50), IN linkman VARCHAR(50), IN email VARCHAR(50), IN addr VARCHAR(50), IN bankname VARCHAR(50), IN bankAccount VARCHAR(50), IN taxNo VARCHAR(50), IN webUrl VARCHAR(100), IN nation VARCHAR(200), IN moneyType VARCHAR(10), IN remark TEXT, IN qq VARCHAR(50), IN msn VARCHAR(50))
    UPDATE Provider t SET t.intno = IFNULL(intno, t.intno), t.ProviderSid = IFNULL(ProviderSid, t.ProviderSid), t.CompanyName = IFNULL(CompanyName, t.CompanyName), t.tel = IFNULL(tel, t.tel), t.fax = IFNULL(fax, t.fax), t.mobile = IFNULL(mobile, t.mobile), t.linkman = IFNULL(linkman, t.linkman), t.email = IFNULL(email, t.email), t.addr = IFNULL(addr, t.addr), t.bankname = IFNULL(bankname, t.bankname), t.bankAccount = IFNULL(bankAccount, t.bankAccount), t.taxNo = IFNULL(taxNo, t.taxNo), t.webUrl = IFNULL(webUrl, t.webUrl), t.nation = IFNULL(nation, t.nation), t.moneyType = IFNULL(moneyType, t.moneyType), t.remark = IFNULL(remark, t.remark), t.qq = IFNULL(qq, t.qq), t.msn = IFNULL(msn, t.msn) WHERE t.Id = Id$$
CREATE PROCEDURE Provider_Delete(IN Id INT)
    DELETE FROM Provider WHERE Provider.Id = Id$$
CREATE PROCEDURE Provider_GetModel(IN Id INT)
    SELECT * FROM Provider t WHERE t.Id = Id$$
CREATE PROCEDURE Provider_GetList(IN page INT, IN pagesize INT, IN filter TEXT, IN sort TEXT, OUT itemCount INT,
    IN colums TEXT, IN tableName VARCHAR(50), IN keyColum VARCHAR(50)) COMMENT 'tsql: filter, sort, colums'
    CALL standin_page(IFNULL(tableName, 'Provider'), colums, filter, IF(TRIM(IFNULL(sort, '')) = '', IFNULL(keyColum, 'Id'), sort), page, pagesize, itemCount)$$
CREATE PROCEDURE Provider_GetAreaList()
    SELECT DISTINCT nation FROM Provider WHERE nation <> '' ORDER BY nation$$
CREATE PROCEDURE Provider_CheckCompanyName(IN companyName VARCHAR(100), OUT IsExist BOOLEAN, IN companyId INT)
    SET IsExist = EXISTS(SELECT 1 FROM Provider t WHERE t.CompanyName = companyName AND t.Id <> IFNULL(companyId, 0))$$
CREATE PROCEDURE ProviderSort_ADD(OUT id INT, IN pid INT, IN SortName VARCHAR(50))
BEGIN
    INSERT INTO ProviderSort (pid, sortName) VALUES (IFNULL(pid, 0), SortName);
    SET id = LAST_INSERT_ID();
END$$
CREATE PROCEDURE ProviderSort_Update(IN id INT, IN pid INT, IN SortName VARCHAR(50))
    UPDATE ProviderSort s SET s.pid = IFNULL(pid, s.pid), s.sortName = SortName WHERE s.id = id$$
CREATE PROCEDURE ProviderSort_Delete(IN id INT)
    DELETE FROM ProviderSort WHERE ProviderSort.id = id$$
CREATE PROCEDURE ProviderSort_GetModel(IN id INT)
    SELECT s.id, s.pid, s.sortName FROM ProviderSort s WHERE s.id = id$$
CREATE PROCEDURE ProviderSort_GetList()
    SELECT id, pid, sortName FROM ProviderSort ORDER BY pid, id$$
CREATE PROCEDURE ProviderSort_HasCompanyInSort(IN sortId INT, OUT IsExist BOOLEAN)
    SET IsExist = EXISTS(SELECT 1 FROM Provider t WHERE t.ProviderSid = sortId)$$
DELIMITER ;


-- ---- product categories: the linear tree (ProductSort) and the eight cross-tree fields ----
CREATE TABLE ProductSort (
    id INT AUTO_INCREMENT PRIMARY KEY,
    pid INT NOT NULL DEFAULT 0,
    sortName VARCHAR(50) NOT NULL,
    nameEN VARCHAR(100) NOT NULL DEFAULT '',
    dir VARCHAR(200) NOT NULL DEFAULT '',
    SID INT AS (id) VIRTUAL,
    PID2 INT AS (pid) VIRTUAL,
    name VARCHAR(50) AS (sortName) VIRTUAL
);
-- The titles of CField1..8 / EField1..8 (orderno 1..8).
CREATE TABLE TreeType (
    ID INT AUTO_INCREMENT PRIMARY KEY,
    Cname VARCHAR(50) NOT NULL,
    Ename VARCHAR(50) NOT NULL,
    orderno INT NOT NULL
);

-- ---- box-size formulas and their retail quantity factors ----
CREATE TABLE Expressions (
    ID INT AUTO_INCREMENT PRIMARY KEY,
    ExpressionName VARCHAR(50) NOT NULL UNIQUE,
    Expression VARCHAR(500) NOT NULL
);
CREATE TABLE ZXL (
    id INT AUTO_INCREMENT PRIMARY KEY,
    ExpressionName VARCHAR(50) NOT NULL,
    zxl INT NOT NULL,
    zxlParam DOUBLE NOT NULL
);

-- ---- quotations ----
CREATE TABLE QuotationNo (
    id INT AUTO_INCREMENT PRIMARY KEY,
    OrderNO VARCHAR(50) NOT NULL,
    Customer VARCHAR(30) NOT NULL DEFAULT '', ATTN VARCHAR(30) NOT NULL DEFAULT '',
    TEL VARCHAR(50) NOT NULL DEFAULT '', FAX VARCHAR(50) NOT NULL DEFAULT '', FM VARCHAR(30) NOT NULL DEFAULT '',
    QuoteDate VARCHAR(50) NOT NULL DEFAULT '', PriceTerm VARCHAR(30) NOT NULL DEFAULT '',
    MoneyType VARCHAR(20) NOT NULL DEFAULT '', Container VARCHAR(50) NOT NULL DEFAULT '',
    CreateDate DATETIME NULL, Payment DECIMAL(19,4) NULL
);
CREATE TABLE QuotationList (
    id INT AUTO_INCREMENT PRIMARY KEY,
    OrderNO VARCHAR(50) NOT NULL, Prd_itemNO VARCHAR(30) NOT NULL DEFAULT '', Prd_Size VARCHAR(50) NOT NULL DEFAULT '',
    PCSPIN INT NULL, Measure DOUBLE NULL, CTN INT NULL, PCS INT NULL, Price CHAR(10) NULL,
    MeasureParam DOUBLE NULL, CTNParam DOUBLE NULL, MomeyParam DOUBLE NULL, CreateDate DATETIME NULL
);
CREATE TABLE Container (
    id INT AUTO_INCREMENT PRIMARY KEY,
    ContainerName VARCHAR(50) NOT NULL,
    ContainerSize VARCHAR(30) NOT NULL DEFAULT ''
);


-- ---- products: Prd_ID and the 111 data columns, in the order Products_Add takes them ----
CREATE TABLE Products (
    Prd_ID INT AUTO_INCREMENT PRIMARY KEY,
    Prd_ItemNo VARCHAR(200) NULL,
    Prd_ItemNo1 VARCHAR(200) NULL,
    Prd_ItemNo2 VARCHAR(200) NULL,
    Prd_ItemNo3 VARCHAR(200) NULL,
    Prd_CName VARCHAR(200) NULL,
    Prd_EName VARCHAR(200) NULL,
    BG_CName VARCHAR(200) NULL,
    BG_EName VARCHAR(200) NULL,
    Prd_BarCode VARCHAR(200) NULL,
    HS VARCHAR(200) NULL,
    Prd_GG VARCHAR(200) NULL,
    Prd_Size VARCHAR(200) NULL,
    Prd_cp_l DECIMAL(18,4) NULL,
    Prd_cp_w DECIMAL(18,4) NULL,
    Prd_cp_h DECIMAL(18,4) NULL,
    Prd_cp_nw DECIMAL(18,4) NULL,
    Prd_cp_nwunit VARCHAR(200) NULL,
    Prd_cp_nwunitE VARCHAR(200) NULL,
    Capacity DECIMAL(18,4) NULL,
    Capacity_Unit VARCHAR(200) NULL,
    Capacity_UnitE VARCHAR(200) NULL,
    Prd_CUnit VARCHAR(200) NULL,
    Prd_EUnit VARCHAR(200) NULL,
    Prd_Type VARCHAR(200) NULL,
    SetSL DECIMAL(18,4) NULL,
    PublicDate DATETIME NULL,
    Prd_Place VARCHAR(200) NULL,
    Prd_Note TEXT NULL,
    DesignType VARCHAR(200) NULL,
    Design_Emp_Name VARCHAR(200) NULL,
    CField1 VARCHAR(200) NULL,
    CField2 VARCHAR(200) NULL,
    CField3 VARCHAR(200) NULL,
    CField4 VARCHAR(200) NULL,
    CField5 VARCHAR(200) NULL,
    CField6 VARCHAR(200) NULL,
    CField7 VARCHAR(200) NULL,
    CField8 VARCHAR(200) NULL,
    EField1 VARCHAR(200) NULL,
    EField2 VARCHAR(200) NULL,
    EField3 VARCHAR(200) NULL,
    EField4 VARCHAR(200) NULL,
    EField5 VARCHAR(200) NULL,
    EField6 VARCHAR(200) NULL,
    EField7 VARCHAR(200) NULL,
    EField8 VARCHAR(200) NULL,
    TreeId INT NOT NULL DEFAULT 0,
    PackingType VARCHAR(200) NULL,
    PackingTypeE VARCHAR(200) NULL,
    Prd_Inner VARCHAR(200) NULL,
    Prd_InnerUnit VARCHAR(200) NULL,
    Prd_InnerUnitE VARCHAR(200) NULL,
    IPackingType VARCHAR(200) NULL,
    IPackingTypeE VARCHAR(200) NULL,
    Prd_Middle VARCHAR(200) NULL,
    Prd_MiddleUnit VARCHAR(200) NULL,
    Prd_MiddleUnitE VARCHAR(200) NULL,
    MPackingType VARCHAR(200) NULL,
    MPackingTypeE VARCHAR(200) NULL,
    Prd_Ctn VARCHAR(200) NULL,
    Box_l DECIMAL(18,4) NULL,
    Box_w DECIMAL(18,4) NULL,
    Box_h DECIMAL(18,4) NULL,
    MBox_l DECIMAL(18,4) NULL,
    MBox_w DECIMAL(18,4) NULL,
    MBox_h DECIMAL(18,4) NULL,
    Prd_l DECIMAL(18,4) NULL,
    Prd_w DECIMAL(18,4) NULL,
    Prd_h DECIMAL(18,4) NULL,
    Prd_Vol DECIMAL(18,4) NULL,
    Prd_GW DECIMAL(18,4) NULL,
    Prd_NW DECIMAL(18,4) NULL,
    Cost DECIMAL(18,4) NULL,
    Cost_Memos TEXT NULL,
    Cost1 DECIMAL(18,4) NULL,
    Cost2 DECIMAL(18,4) NULL,
    Cost3 DECIMAL(18,4) NULL,
    Cost4 DECIMAL(18,4) NULL,
    Cost5 DECIMAL(18,4) NULL,
    Cost6 DECIMAL(18,4) NULL,
    Cost7 DECIMAL(18,4) NULL,
    Cost8 DECIMAL(18,4) NULL,
    Price1 DECIMAL(18,4) NULL,
    Price2 DECIMAL(18,4) NULL,
    Price3 DECIMAL(18,4) NULL,
    Price4 DECIMAL(18,4) NULL,
    Price5 DECIMAL(18,4) NULL,
    Price6 DECIMAL(18,4) NULL,
    Price7 DECIMAL(18,4) NULL,
    Price8 DECIMAL(18,4) NULL,
    Price9 DECIMAL(18,4) NULL,
    Price10 DECIMAL(18,4) NULL,
    Price11 DECIMAL(18,4) NULL,
    Price12 DECIMAL(18,4) NULL,
    In_Emp_Name VARCHAR(200) NULL,
    InDate DATETIME NULL,
    SH_Emp_Name VARCHAR(200) NULL,
    SHDate DATETIME NULL,
    ViewFlag BOOLEAN NOT NULL DEFAULT 0,
    PrintFlag BOOLEAN NOT NULL DEFAULT 0,
    barcode VARCHAR(200) NULL,
    ProviderId INT NOT NULL DEFAULT 0,
    PicturePath VARCHAR(200) NULL,
    PictureName TEXT NULL,
    Factories1 VARCHAR(200) NULL,
    Factories2 VARCHAR(200) NULL,
    Term VARCHAR(200) NULL,
    TermParm VARCHAR(200) NULL,
    BoxSize VARCHAR(200) NULL,
    Expression VARCHAR(200) NULL,
    InnerLoadge VARCHAR(200) NULL,
    atation VARCHAR(200) NULL, zs VARCHAR(200) NULL, zstplj VARCHAR(200) NULL, zj VARCHAR(200) NULL,
    cl_nu VARCHAR(200) NULL, pi_pa VARCHAR(200) NULL, zlzwm VARCHAR(200) NULL,
    KEY (TreeId)
);


DELIMITER $$
CREATE PROCEDURE Products_Add(OUT ID INT,
    IN Prd_ItemNo TEXT,
    IN Prd_ItemNo1 TEXT,
    IN Prd_ItemNo2 TEXT,
    IN Prd_ItemNo3 TEXT,
    IN Prd_CName TEXT,
    IN Prd_EName TEXT,
    IN BG_CName TEXT,
    IN BG_EName TEXT,
    IN Prd_BarCode TEXT,
    IN HS TEXT,
    IN Prd_GG TEXT,
    IN Prd_Size TEXT,
    IN Prd_cp_l TEXT,
    IN Prd_cp_w TEXT,
    IN Prd_cp_h TEXT,
    IN Prd_cp_nw TEXT,
    IN Prd_cp_nwunit TEXT,
    IN Prd_cp_nwunitE TEXT,
    IN Capacity TEXT,
    IN Capacity_Unit TEXT,
    IN Capacity_UnitE TEXT,
    IN Prd_CUnit TEXT,
    IN Prd_EUnit TEXT,
    IN Prd_Type TEXT,
    IN SetSL TEXT,
    IN PublicDate TEXT,
    IN Prd_Place TEXT,
    IN Prd_Note TEXT,
    IN DesignType TEXT,
    IN Design_Emp_Name TEXT,
    IN CField1 TEXT,
    IN CField2 TEXT,
    IN CField3 TEXT,
    IN CField4 TEXT,
    IN CField5 TEXT,
    IN CField6 TEXT,
    IN CField7 TEXT,
    IN CField8 TEXT,
    IN EField1 TEXT,
    IN EField2 TEXT,
    IN EField3 TEXT,
    IN EField4 TEXT,
    IN EField5 TEXT,
    IN EField6 TEXT,
    IN EField7 TEXT,
    IN EField8 TEXT,
    IN TreeId TEXT,
    IN PackingType TEXT,
    IN PackingTypeE TEXT,
    IN Prd_Inner TEXT,
    IN Prd_InnerUnit TEXT,
    IN Prd_InnerUnitE TEXT,
    IN IPackingType TEXT,
    IN IPackingTypeE TEXT,
    IN Prd_Middle TEXT,
    IN Prd_MiddleUnit TEXT,
    IN Prd_MiddleUnitE TEXT,
    IN MPackingType TEXT,
    IN MPackingTypeE TEXT,
    IN Prd_Ctn TEXT,
    IN Box_l TEXT,
    IN Box_w TEXT,
    IN Box_h TEXT,
    IN MBox_l TEXT,
    IN MBox_w TEXT,
    IN MBox_h TEXT,
    IN Prd_l TEXT,
    IN Prd_w TEXT,
    IN Prd_h TEXT,
    IN Prd_Vol TEXT,
    IN Prd_GW TEXT,
    IN Prd_NW TEXT,
    IN Cost TEXT,
    IN Cost_Memos TEXT,
    IN Cost1 TEXT,
    IN Cost2 TEXT,
    IN Cost3 TEXT,
    IN Cost4 TEXT,
    IN Cost5 TEXT,
    IN Cost6 TEXT,
    IN Cost7 TEXT,
    IN Cost8 TEXT,
    IN Price1 TEXT,
    IN Price2 TEXT,
    IN Price3 TEXT,
    IN Price4 TEXT,
    IN Price5 TEXT,
    IN Price6 TEXT,
    IN Price7 TEXT,
    IN Price8 TEXT,
    IN Price9 TEXT,
    IN Price10 TEXT,
    IN Price11 TEXT,
    IN Price12 TEXT,
    IN In_Emp_Name TEXT,
    IN InDate TEXT,
    IN SH_Emp_Name TEXT,
    IN SHDate TEXT,
    IN ViewFlag TEXT,
    IN PrintFlag TEXT,
    IN barcode TEXT,
    IN ProviderId TEXT,
    IN PicturePath TEXT,
    IN PictureName TEXT,
    IN Factories1 TEXT,
    IN Factories2 TEXT,
    IN Term TEXT,
    IN TermParm TEXT,
    IN BoxSize TEXT,
    IN Expression TEXT,
    IN InnerLoadge TEXT)
BEGIN
    INSERT INTO Products (Prd_ItemNo, Prd_ItemNo1, Prd_ItemNo2, Prd_ItemNo3, Prd_CName, Prd_EName, BG_CName, BG_EName, Prd_BarCode, HS, Prd_GG, Prd_Size, Prd_cp_l, Prd_cp_w, Prd_cp_h, Prd_cp_nw, Prd_cp_nwunit, Prd_cp_nwunitE, Capacity, Capacity_Unit, Capacity_UnitE, Prd_CUnit, Prd_EUnit, Prd_Type, SetSL, PublicDate, Prd_Place, Prd_Note, DesignType, Design_Emp_Name, CField1, CField2, CField3, CField4, CField5, CField6, CField7, CField8, EField1, EField2, EField3, EField4, EField5, EField6, EField7, EField8, TreeId, PackingType, PackingTypeE, Prd_Inner, Prd_InnerUnit, Prd_InnerUnitE, IPackingType, IPackingTypeE, Prd_Middle, Prd_MiddleUnit, Prd_MiddleUnitE, MPackingType, MPackingTypeE, Prd_Ctn, Box_l, Box_w, Box_h, MBox_l, MBox_w, MBox_h, Prd_l, Prd_w, Prd_h, Prd_Vol, Prd_GW, Prd_NW, Cost, Cost_Memos, Cost1, Cost2, Cost3, Cost4, Cost5, Cost6, Cost7, Cost8, Price1, Price2, Price3, Price4, Price5, Price6, Price7, Price8, Price9, Price10, Price11, Price12, In_Emp_Name, InDate, SH_Emp_Name, SHDate, ViewFlag, PrintFlag, barcode, ProviderId, PicturePath, PictureName, Factories1, Factories2, Term, TermParm, BoxSize, Expression, InnerLoadge)
    VALUES (Prd_ItemNo,
        Prd_ItemNo1,
        Prd_ItemNo2,
        Prd_ItemNo3,
        Prd_CName,
        Prd_EName,
        BG_CName,
        BG_EName,
        Prd_BarCode,
        HS,
        Prd_GG,
        Prd_Size,
        standin_decimal(Prd_cp_l),
        standin_decimal(Prd_cp_w),
        standin_decimal(Prd_cp_h),
        standin_decimal(Prd_cp_nw),
        Prd_cp_nwunit,
        Prd_cp_nwunitE,
        standin_decimal(Capacity),
        Capacity_Unit,
        Capacity_UnitE,
        Prd_CUnit,
        Prd_EUnit,
        Prd_Type,
        standin_decimal(SetSL),
        standin_date(PublicDate),
        Prd_Place,
        Prd_Note,
        DesignType,
        Design_Emp_Name,
        CField1,
        CField2,
        CField3,
        CField4,
        CField5,
        CField6,
        CField7,
        CField8,
        EField1,
        EField2,
        EField3,
        EField4,
        EField5,
        EField6,
        EField7,
        EField8,
        IFNULL(standin_int(TreeId), 0),
        PackingType,
        PackingTypeE,
        Prd_Inner,
        Prd_InnerUnit,
        Prd_InnerUnitE,
        IPackingType,
        IPackingTypeE,
        Prd_Middle,
        Prd_MiddleUnit,
        Prd_MiddleUnitE,
        MPackingType,
        MPackingTypeE,
        Prd_Ctn,
        standin_decimal(Box_l),
        standin_decimal(Box_w),
        standin_decimal(Box_h),
        standin_decimal(MBox_l),
        standin_decimal(MBox_w),
        standin_decimal(MBox_h),
        standin_decimal(Prd_l),
        standin_decimal(Prd_w),
        standin_decimal(Prd_h),
        standin_decimal(Prd_Vol),
        standin_decimal(Prd_GW),
        standin_decimal(Prd_NW),
        standin_decimal(Cost),
        Cost_Memos,
        standin_decimal(Cost1),
        standin_decimal(Cost2),
        standin_decimal(Cost3),
        standin_decimal(Cost4),
        standin_decimal(Cost5),
        standin_decimal(Cost6),
        standin_decimal(Cost7),
        standin_decimal(Cost8),
        standin_decimal(Price1),
        standin_decimal(Price2),
        standin_decimal(Price3),
        standin_decimal(Price4),
        standin_decimal(Price5),
        standin_decimal(Price6),
        standin_decimal(Price7),
        standin_decimal(Price8),
        standin_decimal(Price9),
        standin_decimal(Price10),
        standin_decimal(Price11),
        standin_decimal(Price12),
        In_Emp_Name,
        standin_date(InDate),
        SH_Emp_Name,
        standin_date(SHDate),
        standin_bit(ViewFlag),
        standin_bit(PrintFlag),
        barcode,
        IFNULL(standin_int(ProviderId), 0),
        PicturePath,
        PictureName,
        Factories1,
        Factories2,
        Term,
        TermParm,
        BoxSize,
        Expression,
        InnerLoadge);
    SET ID = LAST_INSERT_ID();
END$$

CREATE PROCEDURE products_Update(OUT ID INT, IN Prd_ID INT,
    IN Prd_ItemNo TEXT,
    IN Prd_ItemNo1 TEXT,
    IN Prd_ItemNo2 TEXT,
    IN Prd_ItemNo3 TEXT,
    IN Prd_CName TEXT,
    IN Prd_EName TEXT,
    IN BG_CName TEXT,
    IN BG_EName TEXT,
    IN Prd_BarCode TEXT,
    IN HS TEXT,
    IN Prd_GG TEXT,
    IN Prd_Size TEXT,
    IN Prd_cp_l TEXT,
    IN Prd_cp_w TEXT,
    IN Prd_cp_h TEXT,
    IN Prd_cp_nw TEXT,
    IN Prd_cp_nwunit TEXT,
    IN Prd_cp_nwunitE TEXT,
    IN Capacity TEXT,
    IN Capacity_Unit TEXT,
    IN Capacity_UnitE TEXT,
    IN Prd_CUnit TEXT,
    IN Prd_EUnit TEXT,
    IN Prd_Type TEXT,
    IN SetSL TEXT,
    IN PublicDate TEXT,
    IN Prd_Place TEXT,
    IN Prd_Note TEXT,
    IN DesignType TEXT,
    IN Design_Emp_Name TEXT,
    IN CField1 TEXT,
    IN CField2 TEXT,
    IN CField3 TEXT,
    IN CField4 TEXT,
    IN CField5 TEXT,
    IN CField6 TEXT,
    IN CField7 TEXT,
    IN CField8 TEXT,
    IN EField1 TEXT,
    IN EField2 TEXT,
    IN EField3 TEXT,
    IN EField4 TEXT,
    IN EField5 TEXT,
    IN EField6 TEXT,
    IN EField7 TEXT,
    IN EField8 TEXT,
    IN TreeId TEXT,
    IN PackingType TEXT,
    IN PackingTypeE TEXT,
    IN Prd_Inner TEXT,
    IN Prd_InnerUnit TEXT,
    IN Prd_InnerUnitE TEXT,
    IN IPackingType TEXT,
    IN IPackingTypeE TEXT,
    IN Prd_Middle TEXT,
    IN Prd_MiddleUnit TEXT,
    IN Prd_MiddleUnitE TEXT,
    IN MPackingType TEXT,
    IN MPackingTypeE TEXT,
    IN Prd_Ctn TEXT,
    IN Box_l TEXT,
    IN Box_w TEXT,
    IN Box_h TEXT,
    IN MBox_l TEXT,
    IN MBox_w TEXT,
    IN MBox_h TEXT,
    IN Prd_l TEXT,
    IN Prd_w TEXT,
    IN Prd_h TEXT,
    IN Prd_Vol TEXT,
    IN Prd_GW TEXT,
    IN Prd_NW TEXT,
    IN Cost TEXT,
    IN Cost_Memos TEXT,
    IN Cost1 TEXT,
    IN Cost2 TEXT,
    IN Cost3 TEXT,
    IN Cost4 TEXT,
    IN Cost5 TEXT,
    IN Cost6 TEXT,
    IN Cost7 TEXT,
    IN Cost8 TEXT,
    IN Price1 TEXT,
    IN Price2 TEXT,
    IN Price3 TEXT,
    IN Price4 TEXT,
    IN Price5 TEXT,
    IN Price6 TEXT,
    IN Price7 TEXT,
    IN Price8 TEXT,
    IN Price9 TEXT,
    IN Price10 TEXT,
    IN Price11 TEXT,
    IN Price12 TEXT,
    IN In_Emp_Name TEXT,
    IN InDate TEXT,
    IN SH_Emp_Name TEXT,
    IN SHDate TEXT,
    IN ViewFlag TEXT,
    IN PrintFlag TEXT,
    IN barcode TEXT,
    IN ProviderId TEXT,
    IN PicturePath TEXT,
    IN PictureName TEXT,
    IN Factories1 TEXT,
    IN Factories2 TEXT,
    IN Term TEXT,
    IN TermParm TEXT,
    IN BoxSize TEXT,
    IN Expression TEXT,
    IN InnerLoadge TEXT)
BEGIN
    UPDATE Products SET
        Prd_ItemNo = Prd_ItemNo,
        Prd_ItemNo1 = Prd_ItemNo1,
        Prd_ItemNo2 = Prd_ItemNo2,
        Prd_ItemNo3 = Prd_ItemNo3,
        Prd_CName = Prd_CName,
        Prd_EName = Prd_EName,
        BG_CName = BG_CName,
        BG_EName = BG_EName,
        Prd_BarCode = Prd_BarCode,
        HS = HS,
        Prd_GG = Prd_GG,
        Prd_Size = Prd_Size,
        Prd_cp_l = standin_decimal(Prd_cp_l),
        Prd_cp_w = standin_decimal(Prd_cp_w),
        Prd_cp_h = standin_decimal(Prd_cp_h),
        Prd_cp_nw = standin_decimal(Prd_cp_nw),
        Prd_cp_nwunit = Prd_cp_nwunit,
        Prd_cp_nwunitE = Prd_cp_nwunitE,
        Capacity = standin_decimal(Capacity),
        Capacity_Unit = Capacity_Unit,
        Capacity_UnitE = Capacity_UnitE,
        Prd_CUnit = Prd_CUnit,
        Prd_EUnit = Prd_EUnit,
        Prd_Type = Prd_Type,
        SetSL = standin_decimal(SetSL),
        PublicDate = standin_date(PublicDate),
        Prd_Place = Prd_Place,
        Prd_Note = Prd_Note,
        DesignType = DesignType,
        Design_Emp_Name = Design_Emp_Name,
        CField1 = CField1,
        CField2 = CField2,
        CField3 = CField3,
        CField4 = CField4,
        CField5 = CField5,
        CField6 = CField6,
        CField7 = CField7,
        CField8 = CField8,
        EField1 = EField1,
        EField2 = EField2,
        EField3 = EField3,
        EField4 = EField4,
        EField5 = EField5,
        EField6 = EField6,
        EField7 = EField7,
        EField8 = EField8,
        TreeId = IFNULL(standin_int(TreeId), 0),
        PackingType = PackingType,
        PackingTypeE = PackingTypeE,
        Prd_Inner = Prd_Inner,
        Prd_InnerUnit = Prd_InnerUnit,
        Prd_InnerUnitE = Prd_InnerUnitE,
        IPackingType = IPackingType,
        IPackingTypeE = IPackingTypeE,
        Prd_Middle = Prd_Middle,
        Prd_MiddleUnit = Prd_MiddleUnit,
        Prd_MiddleUnitE = Prd_MiddleUnitE,
        MPackingType = MPackingType,
        MPackingTypeE = MPackingTypeE,
        Prd_Ctn = Prd_Ctn,
        Box_l = standin_decimal(Box_l),
        Box_w = standin_decimal(Box_w),
        Box_h = standin_decimal(Box_h),
        MBox_l = standin_decimal(MBox_l),
        MBox_w = standin_decimal(MBox_w),
        MBox_h = standin_decimal(MBox_h),
        Prd_l = standin_decimal(Prd_l),
        Prd_w = standin_decimal(Prd_w),
        Prd_h = standin_decimal(Prd_h),
        Prd_Vol = standin_decimal(Prd_Vol),
        Prd_GW = standin_decimal(Prd_GW),
        Prd_NW = standin_decimal(Prd_NW),
        Cost = standin_decimal(Cost),
        Cost_Memos = Cost_Memos,
        Cost1 = standin_decimal(Cost1),
        Cost2 = standin_decimal(Cost2),
        Cost3 = standin_decimal(Cost3),
        Cost4 = standin_decimal(Cost4),
        Cost5 = standin_decimal(Cost5),
        Cost6 = standin_decimal(Cost6),
        Cost7 = standin_decimal(Cost7),
        Cost8 = standin_decimal(Cost8),
        Price1 = standin_decimal(Price1),
        Price2 = standin_decimal(Price2),
        Price3 = standin_decimal(Price3),
        Price4 = standin_decimal(Price4),
        Price5 = standin_decimal(Price5),
        Price6 = standin_decimal(Price6),
        Price7 = standin_decimal(Price7),
        Price8 = standin_decimal(Price8),
        Price9 = standin_decimal(Price9),
        Price10 = standin_decimal(Price10),
        Price11 = standin_decimal(Price11),
        Price12 = standin_decimal(Price12),
        In_Emp_Name = In_Emp_Name,
        InDate = standin_date(InDate),
        SH_Emp_Name = SH_Emp_Name,
        SHDate = standin_date(SHDate),
        ViewFlag = standin_bit(ViewFlag),
        PrintFlag = standin_bit(PrintFlag),
        barcode = barcode,
        ProviderId = IFNULL(standin_int(ProviderId), 0),
        PicturePath = PicturePath,
        PictureName = PictureName,
        Factories1 = Factories1,
        Factories2 = Factories2,
        Term = Term,
        TermParm = TermParm,
        BoxSize = BoxSize,
        Expression = Expression,
        InnerLoadge = InnerLoadge
    WHERE Products.Prd_ID = Prd_ID;
    SET ID = Prd_ID;
END$$
DELIMITER ;


DELIMITER $$
-- ---- products ----
CREATE PROCEDURE Products_GetList(IN page INT, IN pagesize INT, IN filter TEXT, IN sort TEXT, IN colums TEXT,
    OUT itemCount INT, IN tableName VARCHAR(50), IN keyColum VARCHAR(50)) COMMENT 'tsql: filter, sort, colums*'
    CALL standin_page(IFNULL(tableName, 'Products'), colums, filter, IF(TRIM(IFNULL(sort, '')) = '', IFNULL(keyColum, 'Prd_ID'), sort), page, pagesize, itemCount)$$
CREATE PROCEDURE ProductView(IN ID TEXT)
    SELECT * FROM Products p WHERE p.Prd_ID = standin_int(ID)$$
CREATE PROCEDURE DelProduct(IN id TEXT)
    DELETE FROM Products WHERE Prd_ID = standin_int(id)$$
CREATE PROCEDURE DelPic(IN id TEXT)
    SELECT IFNULL(PictureName, '') AS PictureName, IFNULL(PicturePath, '') AS PicturePath FROM Products WHERE Prd_ID = standin_int(id)$$
-- A product made from a picture file, its field NodeFiled (CField1..8, EField1..8) set to node.
CREATE PROCEDURE Product_Import(IN Prd_ItemNo TEXT, IN PicturePath TEXT, IN PictureName TEXT, IN NodeFiled VARCHAR(20), IN node TEXT)
BEGIN
    IF NodeFiled NOT REGEXP '^[CE]Field[1-8]$' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Product_Import: NodeFiled must be CField1..8 or EField1..8';
    END IF;
    INSERT INTO Products (Prd_ItemNo, barcode, PicturePath, PictureName, InDate, SHDate)
    VALUES (Prd_ItemNo, Prd_ItemNo, PicturePath, PictureName, NOW(), NOW());
    SET @standin_sql = CONCAT('UPDATE Products SET ', NodeFiled, ' = ? WHERE Prd_ID = ?');
    SET @standin_node = node, @standin_id = LAST_INSERT_ID();
    PREPARE standin_stmt FROM @standin_sql; EXECUTE standin_stmt USING @standin_node, @standin_id; DEALLOCATE PREPARE standin_stmt;
END$$
CREATE PROCEDURE Product_Import2(IN Prd_ItemNo TEXT, IN PicturePath TEXT, IN PictureName TEXT, IN TreeNode TEXT)
    INSERT INTO Products (Prd_ItemNo, barcode, PicturePath, PictureName, TreeId, InDate, SHDate)
    VALUES (Prd_ItemNo, Prd_ItemNo, PicturePath, PictureName, IFNULL(standin_int(TreeNode), 0), NOW(), NOW())$$
CREATE PROCEDURE Product_BindTree2()
    SELECT id, pid, sortName, nameEN FROM ProductSort ORDER BY pid, id$$
-- The cross-tree levels: colums is an expression over orderno, such as 'CField'+cast(orderno as varchar(1)).
CREATE PROCEDURE Product_Build_Tree1(IN colums TEXT) COMMENT 'tsql: colums'
    CALL standin_select(CONCAT('SELECT ', colums, ' AS field FROM TreeType ORDER BY orderno'))$$
CREATE PROCEDURE GetTreeTypeName()
    SELECT ID, Cname, Ename, orderno FROM TreeType ORDER BY orderno$$
CREATE PROCEDURE GetTreeByID(IN id INT)
    SELECT t.ID, t.Cname, t.Ename, t.orderno FROM TreeType t WHERE t.ID = id$$
-- Moves classification ID one place up (type 1) or down (type 2) in the order.
CREATE PROCEDURE TypeOrder(IN ID INT, IN type INT)
BEGIN
    DECLARE here INT;
    DECLARE other INT;
    SELECT t.orderno INTO here FROM TreeType t WHERE t.ID = ID;
    SELECT t.ID INTO other FROM TreeType t WHERE t.orderno = here + IF(type = 1, -1, 1) LIMIT 1;
    IF other IS NOT NULL THEN
        UPDATE TreeType t SET t.orderno = here WHERE t.ID = other;
        UPDATE TreeType t SET t.orderno = here + IF(type = 1, -1, 1) WHERE t.ID = ID;
    END IF;
END$$
CREATE PROCEDURE UpdateTreeTitle(IN ID INT, IN Cname VARCHAR(50), IN Ename VARCHAR(50))
    UPDATE TreeType t SET t.Cname = Cname, t.Ename = Ename WHERE t.ID = ID$$
CREATE PROCEDURE CrossTree_existSubSort(IN whereStr TEXT, IN FieldIndex VARCHAR(20)) COMMENT 'tsql: whereStr'
BEGIN
    IF FieldIndex NOT REGEXP '^[CE]Field[1-8]$' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'CrossTree_existSubSort: FieldIndex must be CField1..8 or EField1..8';
    END IF;
    CALL standin_select(CONCAT('SELECT COUNT(DISTINCT ', FieldIndex, ') FROM Products ', IFNULL(whereStr, ''),
        IF(LOWER(IFNULL(whereStr, '')) LIKE '%where%', ' AND ', ' WHERE '), FieldIndex, ' <> '''''));
END$$
CREATE PROCEDURE CrossTree_getSubSorts(IN whereStr TEXT, IN FieldIndex VARCHAR(20)) COMMENT 'tsql: whereStr'
BEGIN
    IF FieldIndex NOT REGEXP '^[CE]Field[1-8]$' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'CrossTree_getSubSorts: FieldIndex must be CField1..8 or EField1..8';
    END IF;
    CALL standin_select(CONCAT('SELECT DISTINCT ', FieldIndex, ' FROM Products ', IFNULL(whereStr, ''),
        IF(LOWER(IFNULL(whereStr, '')) LIKE '%where%', ' AND ', ' WHERE '), FieldIndex, ' <> '''' ORDER BY ', FieldIndex));
END$$
-- The category path of a product's TreeId, top level first: "玩具 > 车".
CREATE PROCEDURE Product_tree2_value(IN ID TEXT)
    SELECT GROUP_CONCAT(p.sortName ORDER BY p.depth DESC SEPARATOR ' > ') FROM (
        WITH RECURSIVE up (id, pid, sortName, depth) AS (
            SELECT s.id, s.pid, s.sortName, 0 FROM ProductSort s WHERE s.id = standin_int(ID)
            UNION ALL SELECT s.id, s.pid, s.sortName, up.depth + 1 FROM ProductSort s JOIN up ON s.id = up.pid)
        SELECT * FROM up) p HAVING COUNT(*) > 0$$
CREATE PROCEDURE GetProductIDList(IN treeid TEXT)
    SELECT Prd_ID FROM Products WHERE Products.TreeId = standin_int(treeid)$$
CREATE PROCEDURE Product_Common(IN colums TEXT, IN filter TEXT) COMMENT 'tsql: colums, filter'
    CALL standin_select(CONCAT('SELECT ', IF(TRIM(IFNULL(colums, '')) = '', '*', colums), ' FROM Products',
        IF(TRIM(IFNULL(filter, '')) = '', '', CONCAT(' WHERE ', filter))))$$
CREATE PROCEDURE GetProductState()
    SELECT Prd_ID, ViewFlag FROM Products ORDER BY Prd_ID$$
CREATE PROCEDURE PrintProductById(IN WhereID TEXT)
    SELECT * FROM Products WHERE FIND_IN_SET(Prd_ID, REPLACE(IFNULL(WhereID, ''), ' ', '')) > 0 ORDER BY Prd_ID$$
CREATE PROCEDURE GetProductStateForCD(IN WhereID TEXT)
    SELECT * FROM Products WHERE TRIM(IFNULL(WhereID, '')) = '' OR FIND_IN_SET(Prd_ID, REPLACE(WhereID, ' ', '')) > 0 ORDER BY Prd_ID$$
CREATE PROCEDURE Report(IN tbl TEXT, IN Col TEXT) COMMENT 'tsql: tbl, Col'
    CALL standin_select(CONCAT('SELECT ', IF(TRIM(IFNULL(Col, '')) = '', '*', Col), ' FROM ', IFNULL(NULLIF(TRIM(tbl), ''), 'Products')))$$

-- ---- product category writes; each leaves @id as the caller gave it ----
CREATE PROCEDURE ProductSort_Node_Add(IN id TEXT, IN SortName VARCHAR(50), IN nameEN VARCHAR(100))
    INSERT INTO ProductSort (pid, sortName, nameEN) VALUES (IFNULL(standin_int(id), 0), SortName, IFNULL(nameEN, ''))$$
CREATE PROCEDURE ProductSort_Node_Edit(IN id TEXT, IN SortName VARCHAR(50), IN nameEN VARCHAR(100))
    UPDATE ProductSort s SET s.sortName = SortName, s.nameEN = IFNULL(nameEN, '') WHERE s.id = standin_int(id)$$
CREATE PROCEDURE ProductSort_Node_del(IN id TEXT)
    DELETE FROM ProductSort WHERE ProductSort.id = standin_int(id)$$

-- ---- formulas ----
CREATE PROCEDURE Expression_Add(OUT ID INT, IN ExpressionName VARCHAR(50), IN Expression VARCHAR(500))
BEGIN
    INSERT INTO Expressions (ExpressionName, Expression) VALUES (ExpressionName, Expression);
    SET ID = LAST_INSERT_ID();
END$$
CREATE PROCEDURE Expression_Update(IN ExpressionName VARCHAR(50), IN Expression VARCHAR(500))
    UPDATE Expressions e SET e.Expression = Expression WHERE e.ExpressionName = ExpressionName$$
CREATE PROCEDURE Expression_Delete(IN ExpressionName VARCHAR(50))
    DELETE FROM Expressions WHERE Expressions.ExpressionName = ExpressionName$$
CREATE PROCEDURE Expression_GetList()
    SELECT ID, ExpressionName, Expression FROM Expressions ORDER BY ID$$
CREATE PROCEDURE Expression_Common(IN colums TEXT, IN filter TEXT) COMMENT 'tsql: colums, filter'
    CALL standin_select(CONCAT('SELECT ', IF(TRIM(IFNULL(colums, '')) = '', '*', colums), ' FROM Expressions',
        IF(TRIM(IFNULL(filter, '')) = '', '', CONCAT(' WHERE ', filter))))$$
CREATE PROCEDURE GetZXL(IN ExpressionName VARCHAR(50))
    SELECT z.zxl, z.zxlParam FROM ZXL z WHERE z.ExpressionName = ExpressionName ORDER BY z.zxl$$

-- ---- quotations ----
CREATE PROCEDURE QuotationNo_Exists(IN OrderNO VARCHAR(50))
    SELECT COUNT(*) FROM QuotationNo q WHERE q.OrderNO = OrderNO$$
CREATE PROCEDURE QuotationNo_ADD(IN OrderNO VARCHAR(50), IN Customer VARCHAR(30), IN ATTN VARCHAR(30), IN TEL VARCHAR(50),
    IN FAX VARCHAR(50), IN FM VARCHAR(30), IN QuoteDate VARCHAR(50), IN PriceTerm VARCHAR(30), IN MoneyType VARCHAR(20),
    IN Container VARCHAR(50), IN CreateDate DATETIME, IN Payment DECIMAL(19,4))
    INSERT INTO QuotationNo (OrderNO, Customer, ATTN, TEL, FAX, FM, QuoteDate, PriceTerm, MoneyType, Container, CreateDate, Payment)
    VALUES (OrderNO, IFNULL(Customer, ''), IFNULL(ATTN, ''), IFNULL(TEL, ''), IFNULL(FAX, ''), IFNULL(FM, ''), IFNULL(QuoteDate, ''),
        IFNULL(PriceTerm, ''), IFNULL(MoneyType, ''), IFNULL(Container, ''), CreateDate, Payment)$$
CREATE PROCEDURE QuotationNo_Update(IN id INT, IN OrderNO VARCHAR(50), IN Customer VARCHAR(30), IN ATTN VARCHAR(30), IN TEL VARCHAR(50),
    IN FAX VARCHAR(50), IN FM VARCHAR(30), IN QuoteDate VARCHAR(50), IN PriceTerm VARCHAR(30), IN MoneyType VARCHAR(20),
    IN Container VARCHAR(50), IN CreateDate DATETIME, IN Payment DECIMAL(19,4))
    UPDATE QuotationNo q SET q.OrderNO = OrderNO, q.Customer = IFNULL(Customer, ''), q.ATTN = IFNULL(ATTN, ''), q.TEL = IFNULL(TEL, ''),
        q.FAX = IFNULL(FAX, ''), q.FM = IFNULL(FM, ''), q.QuoteDate = IFNULL(QuoteDate, ''), q.PriceTerm = IFNULL(PriceTerm, ''),
        q.MoneyType = IFNULL(MoneyType, ''), q.Container = IFNULL(Container, ''), q.CreateDate = CreateDate, q.Payment = Payment
    WHERE q.id = id$$
CREATE PROCEDURE QuotationNo_GetList(IN OrderNO VARCHAR(50))
    SELECT * FROM QuotationNo q WHERE q.OrderNO = OrderNO$$
-- The next order number: Q + today (yyyyMMdd) + a 3-digit running number for the day.
CREATE PROCEDURE QuotationNo_GetNO()
    SELECT CONCAT('Q', DATE_FORMAT(NOW(), '%Y%m%d'), LPAD(COUNT(*) + 1, 3, '0')) AS OrderNO
    FROM QuotationNo WHERE OrderNO LIKE CONCAT('Q', DATE_FORMAT(NOW(), '%Y%m%d'), '%')$$
CREATE PROCEDURE QuotationNo_GetAllList(IN D1 VARCHAR(19), IN D2 VARCHAR(19), IN OrderNO VARCHAR(50), IN customer VARCHAR(50))
    SELECT * FROM QuotationNo q
    WHERE (TRIM(IFNULL(D1, '')) = '' OR q.CreateDate >= standin_date(D1))
      AND (TRIM(IFNULL(D2, '')) = '' OR q.CreateDate <= standin_date(D2))
      AND (TRIM(IFNULL(OrderNO, '')) = '' OR q.OrderNO LIKE CONCAT('%', OrderNO, '%'))
      AND (TRIM(IFNULL(customer, '')) = '' OR q.Customer LIKE CONCAT('%', customer, '%'))
    ORDER BY q.CreateDate DESC, q.id DESC$$
CREATE PROCEDURE QuotationList_GetListByOrderNO(IN OrderNO VARCHAR(100))
    SELECT * FROM QuotationList l WHERE l.OrderNO = OrderNO ORDER BY l.id$$
CREATE PROCEDURE QuotationList_ADD(IN OrderNO VARCHAR(50), IN Prd_itemNO VARCHAR(30), IN Prd_Size VARCHAR(50), IN PCSPIN INT,
    IN Measure DOUBLE, IN CTN INT, IN PCS INT, IN Price CHAR(10), IN MeasureParam DOUBLE, IN CTNParam DOUBLE,
    IN MomeyParam DOUBLE, IN CreateDate DATETIME)
BEGIN
    INSERT INTO QuotationList (OrderNO, Prd_itemNO, Prd_Size, PCSPIN, Measure, CTN, PCS, Price, MeasureParam, CTNParam, MomeyParam, CreateDate)
    VALUES (OrderNO, IFNULL(Prd_itemNO, ''), IFNULL(Prd_Size, ''), PCSPIN, Measure, CTN, PCS, Price, MeasureParam, CTNParam, MomeyParam, CreateDate);
    SELECT * FROM QuotationList WHERE id = LAST_INSERT_ID();
END$$
CREATE PROCEDURE QuotationList_Update(IN id INT, IN OrderNO VARCHAR(50), IN Prd_itemNO VARCHAR(30), IN Prd_Size VARCHAR(50), IN PCSPIN INT,
    IN Measure DOUBLE, IN CTN INT, IN PCS INT, IN Price CHAR(10), IN MeasureParam DOUBLE, IN CTNParam DOUBLE,
    IN MomeyParam DOUBLE, IN CreateDate DATETIME)
    UPDATE QuotationList l SET l.OrderNO = OrderNO, l.Prd_itemNO = IFNULL(Prd_itemNO, ''), l.Prd_Size = IFNULL(Prd_Size, ''),
        l.PCSPIN = PCSPIN, l.Measure = Measure, l.CTN = CTN, l.PCS = PCS, l.Price = Price, l.MeasureParam = MeasureParam,
        l.CTNParam = CTNParam, l.MomeyParam = MomeyParam, l.CreateDate = CreateDate
    WHERE l.id = id$$
CREATE PROCEDURE QuotationList_Delete(IN id INT)
    DELETE FROM QuotationList WHERE QuotationList.id = id$$
CREATE PROCEDURE PrintQuote(IN OrderNO VARCHAR(50))
    SELECT n.OrderNO, n.Customer, n.ATTN, n.TEL, n.FAX, n.FM, n.QuoteDate, n.PriceTerm, n.MoneyType, n.Container, n.Payment,
        l.Prd_itemNO, l.Prd_Size, l.PCSPIN, l.Measure, l.CTN, l.PCS, l.Price, l.MeasureParam, l.CTNParam, l.MomeyParam
    FROM QuotationNo n JOIN QuotationList l ON l.OrderNO = n.OrderNO WHERE n.OrderNO = OrderNO ORDER BY l.id$$
CREATE PROCEDURE Container_GetList()
    SELECT id, ContainerName, ContainerSize FROM Container ORDER BY id$$
DELIMITER ;


-- ---- seed rows ----
-- Login sys / admin (Pwd as Security.Encrypt makes it: SHA1 of the lower-case password in UTF-16).
INSERT INTO Operators (OpNo, OpName, Pwd, RoseType, OpNameEn) VALUES
('sys', '管理员', '7C-87-54-1F-D3-F3-EF-50-16-E1-2D-41-19-00-C8-7A-60-46-A8-E8',
 '操作员,厂家资料,客户资料,企业信息,样品管理,报价管理,布产管理,发布到光盘,发布到网站,导出Excel,初始化数据库', 'Administrator');
INSERT INTO Company (CompanyName, CompanyNameEn, tel, addr) VALUES ('示例贸易有限公司', 'Example Trading Co., Ltd.', '0754-8800000', '汕头市');
INSERT INTO TreeType (Cname, Ename, orderno) VALUES
('品类', 'Category', 1), ('材质', 'Material', 2), ('颜色', 'Colour', 3), ('系列', 'Series', 4),
('季节', 'Season', 5), ('年龄', 'Age', 6), ('包装', 'Packing', 7), ('其它', 'Other', 8);
INSERT INTO ProductSort (id, pid, sortName, nameEN) VALUES
(1, 0, '玩具', 'Toys'), (2, 1, '车', 'Cars'), (3, 1, '娃娃', 'Dolls'), (4, 0, '礼品', 'Gifts');
INSERT INTO CustomerSort (id, pid, sortName) VALUES (1, 0, '国内客户'), (2, 0, '国外客户');
INSERT INTO ProviderSort (id, pid, sortName) VALUES (1, 0, '塑料厂'), (2, 0, '包装厂');
INSERT INTO Provider (intno, ProviderSid, CompanyName, tel, linkman, addr) VALUES
('P001', 1, '澄海宏达塑料厂', '0754-8511111', '陈先生', '澄海'), ('P002', 2, '汕头美印包装厂', '0754-8522222', '林小姐', '汕头');
INSERT INTO Customers (intno, CustomerSid, CompanyName, tel, linkman, nation, moneyType) VALUES
('C001', 2, 'Sunny Toys Ltd.', '+44 20 7946 0000', 'Mr. Green', 'UK', 'USD');
INSERT INTO Products (Prd_ItemNo, barcode, Prd_CName, Prd_EName, TreeId, CField1, Prd_Ctn, Prd_Inner, Prd_l, Prd_w, Prd_h, Price1, Price2, ProviderId, InDate, SHDate) VALUES
('A1001', 'A1001', '回力小汽车', 'Pull-back car', 2, '车', '48', '12', 60.0, 40.0, 50.0, 1.2500, 1.1000, 1, NOW(), NOW()),
('A1002', 'A1002', '布娃娃', 'Rag doll', 3, '娃娃', '24', '6', 55.0, 45.0, 60.0, 2.8000, 2.5000, 1, NOW(), NOW());
INSERT INTO Expressions (ExpressionName, Expression) VALUES ('标准外箱', '长*宽*高/1000000');
INSERT INTO ZXL (ExpressionName, zxl, zxlParam) VALUES ('标准外箱', 1, 1.0), ('标准外箱', 12, 0.95), ('标准外箱', 48, 0.9);
INSERT INTO Container (ContainerName, ContainerSize) VALUES ('20GP', '28'), ('40GP', '58'), ('40HQ', '68');
