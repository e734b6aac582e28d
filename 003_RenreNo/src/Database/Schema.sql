-- The program's SQL Server database: tables, views, procedures and functions, written from the
-- program's own queries (names as the code spells them). The SQL Server stand-in (stubs/SqlServer)
-- makes a new database from this file on its first start; batches are split by GO.
-- Add a job's tables and procedures in their own section, in plain T-SQL.

-- ---- Login (Login.vb, ChangePass.vb, NM.GetUser/EditUser): roles and users ----

CREATE TABLE Roles (
    RollID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    RollName nvarchar(50) NOT NULL
)
GO

-- ColX is the user's name, ColAJ the access level (0: every right) and אלאייווה the rights the
-- user has, as Login reads them.
CREATE TABLE Users (
    UserID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PersonalID int NOT NULL,
    RollID int NOT NULL,
    PassWord nvarchar(50) NULL,
    ColX nvarchar(100) NULL,
    ColAJ int NOT NULL DEFAULT 1,
    [אלאייווה] nvarchar(max) NULL
)
GO

-- The roles for Login's role list.
CREATE PROCEDURE ROLE_TABLE
AS
    SELECT RollID AS IDTable, RollName AS [אלקוליבה] FROM Roles ORDER BY RollID
GO

-- The roles for ChangePass's role list.
CREATE PROCEDURE Users_Roles
AS
    SELECT RollID, RollName FROM Roles ORDER BY RollID
GO

-- The users, read after a login.
CREATE PROCEDURE USER_TABLE
AS
    SELECT * FROM Users ORDER BY UserID
GO

-- ---- 006_App (PrisaRo.ClsTarazooBarcode, the scale-barcode checkout): the scales' receipts, goods,
-- stock, stations and sale documents, and the procedures ReceiptRepository calls ----
-- The library has two connections (the shop's database and the scales'); here both reach this one.

-- The scales' receipt lines: Date is the Persian date key yy/mm/dd, FinalPrice the receipt's total
-- (the price on its barcode) on every line, Amount the quantity; Sold is set once the sale is saved.
CREATE TABLE ScaleReceiptLines (
    ID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Date] nvarchar(8) NOT NULL,
    [Time] nvarchar(8) NULL,
    Receipt int NOT NULL,
    ScaleNo int NOT NULL,
    FinalPrice bigint NOT NULL,
    ItemCode int NOT NULL,
    UnitPrice int NOT NULL,
    ReceiptLine int NOT NULL,
    Amount real NOT NULL,
    Sold bit NOT NULL DEFAULT 0
)
GO

-- Goods: Discount is a percentage; DutySale and TaxSale mark the goods that bear duty and tax;
-- MojodiControl marks those whose stock is checked.
CREATE TABLE ScaleGoods (
    GoodsCode int NOT NULL PRIMARY KEY,
    GoodsName nvarchar(150) NOT NULL,
    Unit int NOT NULL DEFAULT 0,
    SellPrice float NOT NULL DEFAULT 0,
    Discount float NOT NULL DEFAULT 0,
    DutySale bit NOT NULL DEFAULT 0,
    TaxSale bit NOT NULL DEFAULT 0,
    [Type] int NOT NULL DEFAULT 0,
    MojodiControl bit NOT NULL DEFAULT 1,
    [Description] nvarchar(255) NULL
)
GO

-- The stock (Mojody) of each good in each store (Inventory).
CREATE TABLE ScaleGoodsStock (
    Inventory int NOT NULL,
    GoodsCode int NOT NULL,
    Mojody float NOT NULL DEFAULT 0,
    PRIMARY KEY (Inventory, GoodsCode)
)
GO

-- The checkout stations: the machine name and IPv4 address each station number must run on.
CREATE TABLE ScaleStations (
    StationNo int NOT NULL PRIMARY KEY,
    StationName nvarchar(150) NOT NULL,
    IP nvarchar(255) NOT NULL,
    Branch int NOT NULL DEFAULT 0
)
GO

-- The sale category (Cat) of each pay type (StationNo).
CREATE TABLE ScaleSaleCats (
    StationNo int NOT NULL PRIMARY KEY,
    Cat int NOT NULL
)
GO

-- VAT and duty in percent of the goods' value; sale totals are rounded down to RoundingUnit.
CREATE TABLE ScaleSaleSettings (
    VatPercent float NOT NULL DEFAULT 0,
    DutyPercent float NOT NULL DEFAULT 0,
    RoundingUnit int NOT NULL DEFAULT 1
)
GO
INSERT INTO ScaleSaleSettings (VatPercent, DutyPercent, RoundingUnit) VALUES (0, 0, 1)
GO

-- The saved sales: Items and Payment are the checkout's item and payment-row texts as it sends them.
CREATE TABLE ScaleSaleDocs (
    ID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Receipt int NOT NULL,
    [Date] nvarchar(8) NOT NULL,
    Discount int NOT NULL DEFAULT 0,
    StationNo int NOT NULL DEFAULT 0,
    PayType int NOT NULL DEFAULT 0,
    Inventory int NOT NULL DEFAULT 0,
    Items nvarchar(max) NOT NULL,
    Payment nvarchar(max) NULL
)
GO

-- The goods of an item text: seven fields a good, each closed by N'۞' (quantity, code, price,
-- discount, 1, receipt type, name).
CREATE PROCEDURE ScaleItemsOfText
    @Items nvarchar(max)
AS
BEGIN
    DECLARE @Rows TABLE (GoodsCode int, Quantity float, Price float, Discount float)
    DECLARE @Rest nvarchar(max), @Value nvarchar(max), @At int, @n int
    DECLARE @Quantity float, @Code int, @Price float, @Discount float
    SET @Rest = @Items
    SET @n = 0
    SET @At = CHARINDEX(N'۞', @Rest)
    WHILE @At > 0
    BEGIN
        SET @Value = LEFT(@Rest, @At - 1)
        SET @Rest = SUBSTRING(@Rest, @At + 1, DATALENGTH(@Rest))
        IF @n % 7 = 0 SET @Quantity = CAST(@Value AS float)
        IF @n % 7 = 1 SET @Code = CAST(@Value AS int)
        IF @n % 7 = 2 SET @Price = CAST(@Value AS float)
        IF @n % 7 = 3 SET @Discount = CAST(@Value AS float)
        IF @n % 7 = 6 INSERT INTO @Rows (GoodsCode, Quantity, Price, Discount) VALUES (@Code, @Quantity, @Price, @Discount)
        SET @n = @n + 1
        SET @At = CHARINDEX(N'۞', @Rest)
    END
    SELECT GoodsCode, Quantity, Price, Discount FROM @Rows
END
GO

-- A scale receipt's lines not sold yet (scales' database).
CREATE PROCEDURE spSAccGenText
    @Serial int, @SaleType int, @Cat nvarchar(8)
AS
    SELECT ID, [Date], [Time], Receipt, ScaleNo, FinalPrice, ItemCode, UnitPrice, ReceiptLine, Amount
    FROM ScaleReceiptLines
    WHERE Receipt = @Serial AND ScaleNo = @SaleType AND [Date] = @Cat AND Sold = 0
    ORDER BY ReceiptLine
GO

-- Marks a scale receipt sold (scales' database).
CREATE PROCEDURE spAccFillDocGeneratedText4d09
    @Serial int, @SaleType int, @Cat nvarchar(8)
AS
    UPDATE ScaleReceiptLines SET Sold = 1 WHERE Receipt = @Serial AND ScaleNo = @SaleType AND [Date] = @Cat
GO

-- The last sale document's number.
CREATE PROCEDURE spAccGetMaxDocGeneratedText
AS
    SELECT ISNULL(MAX(Receipt), 0) AS Receipt FROM ScaleSaleDocs
GO

CREATE PROCEDURE spAccGetSaleCat
AS
    SELECT StationNo, Cat FROM ScaleSaleCats
GO

CREATE PROCEDURE spAccGetStationByIP
    @StationNO int
AS
    SELECT IP, StationName, Branch FROM ScaleStations WHERE StationNo = @StationNO
GO

-- A good with its price and its stock in store @Branch.
CREATE PROCEDURE spGetGoodsDataByCode1d58
    @GoodsCode int, @Branch int, @DoLoadFromStore smallint, @ShowZeroMojodi bit
AS
    SELECT g.GoodsCode, g.GoodsName, g.Unit, g.SellPrice, g.Discount, g.DutySale, g.TaxSale,
           @Branch AS Inventory, ISNULL(s.Mojody, 0) AS Mojody
    FROM ScaleGoods g LEFT JOIN ScaleGoodsStock s ON s.GoodsCode = g.GoodsCode AND s.Inventory = @Branch
    WHERE g.GoodsCode = @GoodsCode AND (@ShowZeroMojodi = 1 OR ISNULL(s.Mojody, 0) > 0)
GO

-- The stock-checked goods of an item text whose quantities together pass their stock in store
-- @Branch, with the shortfall (Decrease).
CREATE PROCEDURE spAccGetSaleGoodsByCat97ce
    @Branch int, @PictureData nvarchar(max)
AS
BEGIN
    CREATE TABLE #Items (GoodsCode int, Quantity float, Price float, Discount float)
    INSERT INTO #Items EXEC ScaleItemsOfText @PictureData
    SELECT g.[Type], g.MojodiControl, g.GoodsCode, g.GoodsName, g.[Description], i.Used,
           ISNULL(s.Mojody, 0) AS Mojody, i.Used - ISNULL(s.Mojody, 0) AS Decrease
    FROM (SELECT GoodsCode, SUM(Quantity) AS Used FROM #Items GROUP BY GoodsCode) i
    JOIN ScaleGoods g ON g.GoodsCode = i.GoodsCode
    LEFT JOIN ScaleGoodsStock s ON s.GoodsCode = i.GoodsCode AND s.Inventory = @Branch
    WHERE g.MojodiControl = 1 AND i.Used > ISNULL(s.Mojody, 0)
    DROP TABLE #Items
END
GO

-- VAT on an amount.
CREATE PROCEDURE CalculatePriceVATed70f
    @Amount float, @Discount float, @Addition float, @Tax float, @Rounding float
AS
    SELECT (@Amount - @Discount + @Addition) * VatPercent / 100 AS Value FROM ScaleSaleSettings
GO

-- Duty on an amount.
CREATE PROCEDURE CalculatePriceDutyce4d
    @Amount float, @Discount float, @Addition float, @Tax float, @Rounding float
AS
    SELECT (@Amount - @Discount + @Addition) * DutyPercent / 100 AS Value FROM ScaleSaleSettings
GO

-- What to take off a price to round it down to RoundingUnit.
CREATE PROCEDURE GetFlorinDouzdahomLen4653
    @Price bigint
AS
    SELECT @Price % RoundingUnit AS Value FROM ScaleSaleSettings
GO

-- Saves a sale: the document (item text @PictureData, payment row @PictureXML, date key @Price,
-- discount, station @ReceiptLine, pay type @FinalAllPrice, store @Branch), takes its goods off the
-- store's stock, and returns the document's ID in @BarcodeQuantity.
CREATE PROCEDURE spAccSetDocGeneratedText3703
    @DocGeneratedTextID int, @Date int, @Discount int, @Tax int, @ScaleNo int, @ItemCode int,
    @UnitPrice bit, @ReceiptLine int, @Rounding int, @FinalAllPrice int, @Price nvarchar(50),
    @PictureData nvarchar(max), @PictureXML ntext, @IsManual bit, @DoLoadFromStore int,
    @StationName nvarchar(150), @IP nvarchar(255), @Branch int, @BarcodeQuantity bigint OUTPUT
AS
BEGIN
    DECLARE @Receipt int
    SELECT @Receipt = ISNULL(MAX(Receipt), 0) + 1 FROM ScaleSaleDocs
    INSERT INTO ScaleSaleDocs (Receipt, [Date], Discount, StationNo, PayType, Inventory, Items, Payment)
        VALUES (@Receipt, @Price, @Discount, @ReceiptLine, @FinalAllPrice, @Branch, @PictureData, @PictureXML)
    SET @BarcodeQuantity = SCOPE_IDENTITY()
    CREATE TABLE #Items (GoodsCode int, Quantity float, Price float, Discount float)
    INSERT INTO #Items EXEC ScaleItemsOfText @PictureData
    UPDATE ScaleGoodsStock
        SET Mojody = Mojody - (SELECT SUM(i.Quantity) FROM #Items i WHERE i.GoodsCode = ScaleGoodsStock.GoodsCode)
        WHERE Inventory = @Branch AND GoodsCode IN (SELECT GoodsCode FROM #Items)
    DROP TABLE #Items
END
GO
