-- Schema of the local database pms.db, made beside the program when there is none.
CREATE TABLE tblGlobalVariable (Key TEXT PRIMARY KEY, Value TEXT, Del BOOLEAN NOT NULL DEFAULT 0);
INSERT INTO tblGlobalVariable (Key, Value, Del) VALUES
    ('AccountKey', '', 0), ('AccountName', '', 0), ('AccountEmail', '', 0), ('AccountStatus', '', 0), ('ExpiredDate', '', 0);

CREATE TABLE tblErrorLog (logID INTEGER PRIMARY KEY AUTOINCREMENT, logDateTime DATETIME, Pages TEXT, Description TEXT, Remarks TEXT);

CREATE TABLE tblPrinterMaster (PrinterID INTEGER PRIMARY KEY, Brand TEXT, Model TEXT, Series TEXT, Status INTEGER, Del BOOLEAN NOT NULL DEFAULT 0);
CREATE TABLE tblPrinterOIDCategory (POIDCatID INTEGER PRIMARY KEY, CategoryName TEXT, Del BOOLEAN NOT NULL DEFAULT 0);
CREATE TABLE tblPrinterOID (POID INTEGER PRIMARY KEY, OID TEXT, PrinterID INTEGER, Category INTEGER, Description TEXT, Del BOOLEAN NOT NULL DEFAULT 0);

CREATE TABLE tblDevice (DeviceID INTEGER PRIMARY KEY AUTOINCREMENT, DeviceKey TEXT, PrinterID INTEGER, DeviceName TEXT, DeviceIP TEXT,
    SerialNumber TEXT, DeviceStatus INTEGER, LastUpdatedDate DATETIME, Del BOOLEAN NOT NULL DEFAULT 0);
CREATE TABLE tblDeviceSyncLog (logID INTEGER PRIMARY KEY AUTOINCREMENT, logDateTime DATETIME, DeviceKey TEXT, POID INTEGER, Value TEXT,
    SyncToCloud BOOLEAN NOT NULL DEFAULT 0, SyncDate DATETIME);
