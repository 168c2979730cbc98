-- Grid layouts, print layouts and grid layout filters.
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'DeleteLayouts') DROP PROCEDURE DeleteLayouts;
GO
CREATE PROCEDURE DeleteLayouts @FKID int AS
BEGIN
    DELETE FROM GridLayouts WHERE FKID = @FKID;
END
GO
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'GetGridLayouts') DROP PROCEDURE GetGridLayouts;
GO
CREATE PROCEDURE GetGridLayouts @FKID int AS
BEGIN
    SELECT ID, FKID, LayoutName, XmlData, PrimaryLayout FROM GridLayouts WHERE FKID = @FKID ORDER BY LayoutName;
END
GO
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'AddGridLayout') DROP PROCEDURE AddGridLayout;
GO
CREATE PROCEDURE AddGridLayout @FKID int, @LayoutName nvarchar(200), @XmlData varbinary(max), @PrimaryLayout bit, @ID int OUTPUT AS
BEGIN
    IF @ID > 0
        UPDATE GridLayouts SET FKID = @FKID, LayoutName = @LayoutName, XmlData = @XmlData, PrimaryLayout = @PrimaryLayout WHERE ID = @ID;
    ELSE
    BEGIN
        INSERT INTO GridLayouts (FKID, LayoutName, XmlData, PrimaryLayout) VALUES (@FKID, @LayoutName, @XmlData, @PrimaryLayout);
        SET @ID = SCOPE_IDENTITY();
    END
END
GO
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'DeletePrintLayouts') DROP PROCEDURE DeletePrintLayouts;
GO
CREATE PROCEDURE DeletePrintLayouts @FKID int AS
BEGIN
    DELETE FROM PrintLayouts WHERE FKID = @FKID;
END
GO
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'GetPrintLayouts') DROP PROCEDURE GetPrintLayouts;
GO
CREATE PROCEDURE GetPrintLayouts @FKID int, @NoSort bit = 0 AS
BEGIN
    SELECT ID, FKID, LayoutName, XmlData, PrimaryLayout FROM PrintLayouts WHERE FKID = @FKID
    ORDER BY CASE WHEN @NoSort = 1 THEN ID ELSE LayoutName END;
END
GO
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'AddPrintLayout') DROP PROCEDURE AddPrintLayout;
GO
CREATE PROCEDURE AddPrintLayout @FKID int, @LayoutName nvarchar(200), @XmlData varbinary(max), @PrimaryLayout bit, @ID int OUTPUT AS
BEGIN
    IF @ID > 0
        UPDATE PrintLayouts SET FKID = @FKID, LayoutName = @LayoutName, XmlData = @XmlData, PrimaryLayout = @PrimaryLayout WHERE ID = @ID;
    ELSE
    BEGIN
        INSERT INTO PrintLayouts (FKID, LayoutName, XmlData, PrimaryLayout) VALUES (@FKID, @LayoutName, @XmlData, @PrimaryLayout);
        SET @ID = SCOPE_IDENTITY();
    END
END
GO
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'StpDeleteFilters') DROP PROCEDURE StpDeleteFilters;
GO
CREATE PROCEDURE StpDeleteFilters @layoutid int AS
BEGIN
    DELETE FROM GridLayoutFilters WHERE LayoutId = @layoutid;
END
GO
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'StpListGridLayoutFilter') DROP PROCEDURE StpListGridLayoutFilter;
GO
CREATE PROCEDURE StpListGridLayoutFilter @LayoutId int AS
BEGIN
    SELECT FilterId, LayoutId, Field, DisplayText, FilterText FROM GridLayoutFilters WHERE LayoutId = @LayoutId ORDER BY ID;
END
GO
IF EXISTS (SELECT * FROM sys.objects WHERE name = 'StpCreateGridLayoutFilter') DROP PROCEDURE StpCreateGridLayoutFilter;
GO
-- One row a field; a @FilterId of 0 starts a new filter and hands its id back for the next rows.
CREATE PROCEDURE StpCreateGridLayoutFilter @FilterId int OUTPUT, @LayoutId int, @Field nvarchar(200), @DisplayText nvarchar(200), @FilterText nvarchar(max) AS
BEGIN
    IF @FilterId = 0 SET @FilterId = (SELECT ISNULL(MAX(FilterId), 0) + 1 FROM GridLayoutFilters);
    INSERT INTO GridLayoutFilters (FilterId, LayoutId, Field, DisplayText, FilterText) VALUES (@FilterId, @LayoutId, @Field, @DisplayText, @FilterText);
END
