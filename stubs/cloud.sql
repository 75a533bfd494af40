-- Stand-in for the cloud database (MySQL): the tables that clsCloud reads and writes, with sample
-- rows. stubs/run.sh loads it into MariaDB, which runs with lower_case_table_names=1.
DROP TABLE IF EXISTS tblAccount, tblPrinterMaster, tblPrinterOIDCategory, tblPrinterOID, tblDeviceMaster,
    tblDeviceDetailsLog, tblClientPingLog, tblAppVersion;

CREATE TABLE tblAccount (AccountID INT AUTO_INCREMENT PRIMARY KEY, CustomerName VARCHAR(100), EmailAddress VARCHAR(100),
    Pwd VARCHAR(100), Status TINYINT NOT NULL DEFAULT 0, ExpiredDate DATETIME, AccountLoginKey VARCHAR(64),
    Del TINYINT(1) NOT NULL DEFAULT 0);
INSERT INTO tblAccount (AccountID, CustomerName, EmailAddress, Pwd, Status, ExpiredDate) VALUES
    (1, 'Demo Trading', 'demo@example.com', 'demo123', 0, '2027-12-31'),
    (2, 'Closed Company', 'closed@example.com', 'closed123', 1, '2025-06-30');

CREATE TABLE tblPrinterMaster (PrinterID INT PRIMARY KEY, Brand VARCHAR(50), Model VARCHAR(50), Series VARCHAR(50),
    Status TINYINT NOT NULL DEFAULT 0, Del TINYINT(1) NOT NULL DEFAULT 0);
INSERT INTO tblPrinterMaster (PrinterID, Brand, Model, Series) VALUES
    (1, 'Acme', 'ColorLaser 400', 'CL'),
    (2, 'Acme', 'OfficeJet 250', 'OJ');

CREATE TABLE tblPrinterOIDCategory (POIDCatID INT PRIMARY KEY, CategoryName VARCHAR(50), Del TINYINT(1) NOT NULL DEFAULT 0);
INSERT INTO tblPrinterOIDCategory (POIDCatID, CategoryName) VALUES
    (1, 'TonerBlack'), (2, 'TonerCyan'), (3, 'TonerYellow'), (4, 'TonerMagenta'), (5, 'PrinterStatus'), (6, 'StatusMsg');

-- Model 1 answers on the Printer MIB's own OIDs, model 2 on private ones.
CREATE TABLE tblPrinterOID (POID INT PRIMARY KEY, OID VARCHAR(100), PrinterID INT, Category INT, Description VARCHAR(100),
    Del TINYINT(1) NOT NULL DEFAULT 0);
INSERT INTO tblPrinterOID (POID, OID, PrinterID, Category, Description) VALUES
    (1, '1.3.6.1.2.1.43.11.1.1.9.1.1', 1, 1, 'Toner Black'),
    (2, '1.3.6.1.2.1.43.11.1.1.9.1.2', 1, 2, 'Toner Cyan'),
    (3, '1.3.6.1.2.1.43.11.1.1.9.1.4', 1, 3, 'Toner Yellow'),
    (4, '1.3.6.1.2.1.43.11.1.1.9.1.3', 1, 4, 'Toner Magenta'),
    (5, '1.3.6.1.2.1.25.3.2.1.5.1', 1, 5, 'Printer Status'),
    (6, '1.3.6.1.2.1.43.16.5.1.2.1.1', 1, 6, 'Status Message'),
    (7, '1.3.6.1.4.1.99999.2.1.1', 2, 1, 'Toner Black'),
    (8, '1.3.6.1.4.1.99999.2.1.2', 2, 2, 'Toner Cyan'),
    (9, '1.3.6.1.4.1.99999.2.1.3', 2, 3, 'Toner Yellow'),
    (10, '1.3.6.1.4.1.99999.2.1.4', 2, 4, 'Toner Magenta'),
    (11, '1.3.6.1.4.1.99999.2.1.5', 2, 5, 'Printer Status'),
    (12, '1.3.6.1.4.1.99999.2.1.6', 2, 6, 'Status Message');

CREATE TABLE tblDeviceMaster (DeviceID INT AUTO_INCREMENT PRIMARY KEY, AccountID INT, DeviceKey VARCHAR(64), DeviceName VARCHAR(100),
    PrinterID INT, IPAddress VARCHAR(50), SerialNumber VARCHAR(50), Status TINYINT NOT NULL DEFAULT 0,
    Del TINYINT(1) NOT NULL DEFAULT 0);
INSERT INTO tblDeviceMaster (AccountID, DeviceKey, DeviceName, PrinterID, IPAddress, SerialNumber) VALUES
    (1, 'DK-0001', 'Front Office', 1, '127.0.0.1', 'SN-1001'),
    (1, 'DK-0002', 'Back Office', 2, '127.0.0.2', 'SN-1002');

CREATE TABLE tblDeviceDetailsLog (LogID INT AUTO_INCREMENT PRIMARY KEY, LogDateTime DATETIME, DeviceKey VARCHAR(64),
    LogType VARCHAR(20), LogDescription VARCHAR(255), POID INT, Value VARCHAR(255), SyncDate DATETIME, HostIP VARCHAR(50),
    Del TINYINT(1) NOT NULL DEFAULT 0);

CREATE TABLE tblClientPingLog (LogID INT AUTO_INCREMENT PRIMARY KEY, IPaddress VARCHAR(50), TextCategory VARCHAR(50),
    TextData TEXT, LogDateTime DATETIME);

CREATE TABLE tblAppVersion (VersionID INT AUTO_INCREMENT PRIMARY KEY, Version VARCHAR(30), ReleaseDate DATETIME,
    Del TINYINT(1) NOT NULL DEFAULT 0);
INSERT INTO tblAppVersion (Version, ReleaseDate) VALUES ('2.0.0.230601', '2023-06-01'), ('2.0.2.240110', '2024-01-10');
