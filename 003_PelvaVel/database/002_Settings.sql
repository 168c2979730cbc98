-- Database settings: one value a key and user (user 0 is for everyone).
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'stpGetdatabasesetting') DROP PROCEDURE stpGetdatabasesetting;
GO
CREATE PROCEDURE stpGetdatabasesetting @keyname nvarchar(200), @userid int, @Keyvalue nvarchar(4000) OUTPUT AS
BEGIN
    SET @Keyvalue = (SELECT KeyValue FROM DatabaseSettings WHERE KeyName = @keyname AND UserId = @userid);
END
GO
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'stpSetdatabasesetting') DROP PROCEDURE stpSetdatabasesetting;
GO
CREATE PROCEDURE stpSetdatabasesetting @keyname nvarchar(200), @userid int, @Keyvalue nvarchar(4000) AS
BEGIN
    DELETE FROM DatabaseSettings WHERE KeyName = @keyname AND UserId = @userid;
    INSERT INTO DatabaseSettings (KeyName, UserId, KeyValue) VALUES (@keyname, @userid, @Keyvalue);
END
GO
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'STPCreateBackUpLog') DROP PROCEDURE STPCreateBackUpLog;
GO
CREATE PROCEDURE STPCreateBackUpLog @UserID int, @UserName nvarchar(200), @MessageErr nvarchar(max), @PathFile nvarchar(1000),
    @IsSuccess bit, @IP nvarchar(50), @ComputerName nvarchar(200) AS
BEGIN
    INSERT INTO BackUpLogs (UserID, UserName, MessageErr, PathFile, IsSuccess, IP, ComputerName, LogDate)
    VALUES (@UserID, @UserName, @MessageErr, @PathFile, @IsSuccess, @IP, @ComputerName, GETDATE());
END
GO
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'CreateBastanUser') DROP PROCEDURE CreateBastanUser;
GO
-- Maps the program's login into this database as its owner; run again after a restore.
CREATE PROCEDURE CreateBastanUser @UserName nvarchar(128) AS
BEGIN
    IF EXISTS (SELECT * FROM sys.database_principals WHERE name = @UserName) EXEC sp_revokedbaccess @UserName;
    EXEC sp_grantdbaccess @UserName, @UserName;
    EXEC sp_addrolemember 'db_owner', @UserName;
END
