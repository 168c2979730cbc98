-- The product database's tables, in their plainest form. Safe to run again.
IF NOT EXISTS (SELECT * FROM sys.objects WHERE name = 'DatabaseSettings')
CREATE TABLE DatabaseSettings (KeyName nvarchar(200) NOT NULL, UserId int NOT NULL, KeyValue nvarchar(4000) NULL);
GO
IF NOT EXISTS (SELECT * FROM sys.objects WHERE name = 'GridLayouts')
CREATE TABLE GridLayouts (ID int IDENTITY(1,1) PRIMARY KEY, FKID int NOT NULL, LayoutName nvarchar(200) NOT NULL, XmlData varbinary(max) NULL, PrimaryLayout bit NOT NULL DEFAULT 0);
GO
IF NOT EXISTS (SELECT * FROM sys.objects WHERE name = 'PrintLayouts')
CREATE TABLE PrintLayouts (ID int IDENTITY(1,1) PRIMARY KEY, FKID int NOT NULL, LayoutName nvarchar(200) NOT NULL, XmlData varbinary(max) NULL, PrimaryLayout bit NOT NULL DEFAULT 0);
GO
IF NOT EXISTS (SELECT * FROM sys.objects WHERE name = 'GridLayoutFilters')
CREATE TABLE GridLayoutFilters (ID int IDENTITY(1,1) PRIMARY KEY, FilterId int NOT NULL, LayoutId int NOT NULL, Field nvarchar(200) NULL, DisplayText nvarchar(200) NULL, FilterText nvarchar(max) NULL);
GO
IF NOT EXISTS (SELECT * FROM sys.objects WHERE name = 'BackUpLogs')
CREATE TABLE BackUpLogs (ID int IDENTITY(1,1) PRIMARY KEY, UserID int NULL, UserName nvarchar(200) NULL, MessageErr nvarchar(max) NULL, PathFile nvarchar(1000) NULL,
    IsSuccess bit NULL, IP nvarchar(50) NULL, ComputerName nvarchar(200) NULL, LogDate datetime NULL);
GO
IF NOT EXISTS (SELECT * FROM DatabaseSettings WHERE KeyName = 'DatabaseVersion')
INSERT INTO DatabaseSettings (KeyName, UserId, KeyValue) VALUES ('DatabaseVersion', 0, '1.0.0');
