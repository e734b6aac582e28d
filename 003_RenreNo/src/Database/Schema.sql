-- The program's SQL Server database: tables, views, procedures and functions, written from the
-- program's own queries (names as the code spells them). The SQL Server stand-in (stubs/SqlServer)
-- makes a new database from this file on its first start; batches are split by GO.
-- Add a job's tables and procedures in their own section, in plain T-SQL.

-- ---- SQL Server logins: the users and passwords the connection strings name (User ID=...) ----

CREATE LOGIN RenreNo WITH PASSWORD = 'RenreNo'
GO
CREATE LOGIN PrisaRo WITH PASSWORD = 'PrisaRo'
GO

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

-- ---- 001_App, the AldaNix sync service (DatabaseSettingsLoader, DBModule): the store row, the
-- activation code and the Persian date that the trial and lock check read ----

-- The store, as DBModule.ReadStore reads it: PrintSetting and OrderSetting are flag bytes,
-- HolidayMode and NormalMode 8 bytes each, SMS the panel's 'Code,UserName,PassWord[,Company[,LineType]]'
-- as UTF-8, StartVal the install day as UTF-8 digits, and StoreVal the lock's SHA-1, which the lock
-- service (007_Lock) writes each minute and DBModule.CheckLock compares.
CREATE TABLE Store (
    StoreName nvarchar(100) NULL,
    StoreLogo varbinary(max) NULL,
    AddedTime int NULL,
    FishMessage nvarchar(max) NULL,
    CourierFishMessage nvarchar(max) NULL,
    KioskFishMessage nvarchar(max) NULL,
    TotalDiscount smallint NULL,
    KioskDiscount smallint NULL,
    LastNetID int NULL,
    SMS varbinary(max) NULL,
    SMSSell nvarchar(max) NULL,
    SMSReady nvarchar(max) NULL,
    SMSCourier nvarchar(max) NULL,
    PrintSetting varbinary(2) NULL,
    OrderSetting varbinary(3) NULL,
    HolidayMode varbinary(8) NULL,
    NormalMode varbinary(8) NULL,
    StartVal varbinary(20) NULL,
    StoreVal varbinary(20) NULL
)
GO

-- The activation code DatabaseSettingsLoader.IsActivationValid compares (row Id 1).
CREATE TABLE Config (
    Id int NOT NULL PRIMARY KEY,
    PasswordCode varbinary(50) NULL
)
GO

-- The Persian (solar) date of @d as yyyyMMdd, as DBModule.GiveDateWeek reads it for the lock's
-- minute stamp.
CREATE FUNCTION dbo.CalculatePersianDate (@d datetime)
RETURNS varchar(8)
AS
BEGIN
    DECLARE @gy int, @gm int, @gd int, @gy2 int, @days int, @jy int, @jm int, @jd int
    SET @gy = YEAR(@d)
    SET @gm = MONTH(@d)
    SET @gd = DAY(@d)
    SET @gy2 = CASE WHEN @gm > 2 THEN @gy + 1 ELSE @gy END
    -- Days from a fixed start, then whole 33-year and 4-year cycles of the solar calendar.
    SET @days = 355666 + 365 * @gy + (@gy2 + 3) / 4 - (@gy2 + 99) / 100 + (@gy2 + 399) / 400 + @gd
        + CASE @gm WHEN 1 THEN 0 WHEN 2 THEN 31 WHEN 3 THEN 59 WHEN 4 THEN 90 WHEN 5 THEN 120 WHEN 6 THEN 151
                   WHEN 7 THEN 181 WHEN 8 THEN 212 WHEN 9 THEN 243 WHEN 10 THEN 273 WHEN 11 THEN 304 ELSE 334 END
    SET @jy = -1595 + 33 * (@days / 12053)
    SET @days = @days % 12053
    SET @jy = @jy + 4 * (@days / 1461)
    SET @days = @days % 1461
    IF @days > 365
    BEGIN
        SET @jy = @jy + (@days - 1) / 365
        SET @days = (@days - 1) % 365
    END
    -- Months 1 to 6 have 31 days, the others 30 (29 or 30 for the last).
    IF @days < 186
    BEGIN
        SET @jm = 1 + @days / 31
        SET @jd = 1 + @days % 31
    END
    ELSE
    BEGIN
        SET @jm = 7 + (@days - 186) / 30
        SET @jd = 1 + (@days - 186) % 30
    END
    RETURN CAST(@jy * 10000 + @jm * 100 + @jd AS varchar(8))
END
GO

-- ---- 004_ChangeAppset (ChangeAppset1.ModuleSwitches: AppSetOnOff, FillObj): module switches, trial day count ----

-- The module switches (0 or 1) and the trial's start (Web_Txt01, a Persian yyyyMMdd), one row a
-- store; FillObj reads the row with ID 06, AppSetOnOff writes a switch to every row.
CREATE TABLE appsettings (
    ID int NOT NULL PRIMARY KEY,
    Opt_Int01 int NULL, Opt_Int02 int NULL, Opt_Int03 int NULL, Opt_Int04 int NULL, Opt_Int05 int NULL,
    Opt_Int06 int NULL, Opt_Int07 int NULL, Opt_Int08 int NULL, Opt_Int09 int NULL, Opt_Int10 int NULL,
    Opt_Int11 int NULL, Opt_Int12 int NULL, Opt_Int13 int NULL, Opt_Int14 int NULL, Opt_Int15 int NULL,
    Opt_Int16 int NULL, Opt_Int17 int NULL, Opt_Int18 int NULL, Opt_Int19 int NULL, Opt_Int20 int NULL,
    Opt_Int21 int NULL, Opt_Int22 int NULL, Opt_Int23 int NULL, Opt_Int24 int NULL, Opt_Int25 int NULL,
    Opt_Int26 int NULL, Opt_Int27 int NULL, Opt_Int28 int NULL, Opt_Int29 int NULL,
    Web_Int01 int NULL, Web_Int02 int NULL, Web_Int03 int NULL, Web_Int04 int NULL, Web_Int05 int NULL,
    Web_Int06 int NULL, Web_Int07 int NULL, Web_Int08 int NULL, Web_Int09 int NULL, Web_Int10 int NULL,
    Web_Txt01 nvarchar(50) NULL
)
GO

-- Stored values by number; FillObj keeps the trial day count in object 06.
CREATE TABLE Objects (
    ObjID int NOT NULL PRIMARY KEY,
    Object01 varbinary(max) NULL
)
GO

-- ---- 003_RenreNo modules (A/cDatabase, DerivativeModule, modDB, Globals.PayTransactions.vb, the order
-- module's bill payment): the registers' closing vouchers, goods items, sale bills and paid bills ----

-- One row a branch's register and year; SystemId is the voucher usp_GetVoucher returns.
CREATE TABLE cSystem (
    SystemId uniqueidentifier NOT NULL PRIMARY KEY,
    BranchId int NOT NULL,
    RegisterNo int NOT NULL,
    YearId int NOT NULL,
    Voucher nvarchar(max) NULL
)
GO

-- The closing voucher of a register (cDatabase.GetBranchClosingBytes, GetVoucherBytes).
CREATE PROCEDURE usp_GetVoucher
    @VoucherId uniqueidentifier,
    @LanguageId int
AS
    SELECT Voucher FROM cSystem WHERE SystemId = @VoucherId
GO

-- The goods items DerivativeModule.saveItem saves (its statements are in My/Resources/
-- Resources.Modules.vb): the item's pictures, names, kinds, store, prices and shelf; item_code is
-- "item/store".
CREATE TABLE Item (
    record_id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    category_id int NULL, item_code nvarchar(50) NULL, ig_id int NULL,
    torn_image varbinary(max) NULL, torn_image_right varbinary(max) NULL, torn_image_bottom int NULL,
    parent_id nvarchar(50) NULL, barcode varchar(50) NULL, itemName nvarchar(200) NULL, item_name2 nvarchar(200) NULL,
    isFood bit NULL, isDrink bit NULL, isExpense bit NULL, isifty bit NULL, is_active bit NULL,
    isTaxFree bit NULL, need_count bit NULL, is_hidden bit NULL,
    branch_code1 nvarchar(20) NULL, store_id1 nvarchar(20) NULL, default_in_bill_size int NULL,
    createDate varbinary(max) NULL, product_id int NULL, createDate1 varchar(50) NULL, sys_date varchar(20) NULL,
    sql_query nvarchar(max) NULL, image_path varchar(200) NULL, remark nvarchar(max) NULL,
    barcode_id1 bigint NULL, sys_date_m bigint NULL, product_id1 bigint NULL, price1 decimal(18, 2) NULL,
    units int NULL, size int NULL, color int NULL, sr_id1 int NULL, is_default varbinary(max) NULL,
    need_draw int NULL, shelf_x int NULL, shelf_y int NULL, deep_level tinyint NULL,
    buy_barcode varbinary(max) NULL, buy_qty varbinary(max) NULL, buy_from_date varbinary(max) NULL,
    buy_to_date varbinary(max) NULL
)
GO

-- The users' identity cards whose signature, reader and printer the order module's settings update
-- (PosDatabase.UserIdentSignature, by card data and id).
CREATE TABLE users_ident (
    id bigint NOT NULL PRIMARY KEY, card_data nvarchar(200) NULL, signature varbinary(max) NULL,
    is_house bit NULL, watch_reader_id int NULL, code_reader_id int NULL, printer_id int NULL,
    torebox_image varbinary(max) NULL
)
GO

-- A sale's bills as modDB.SetBillAmountOfSale sends them ("|"-enclosed lists, payments as records).
CREATE TABLE SaleBills (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ctBill_ID uniqueidentifier NULL, InvoiceNum varchar(max) NULL, Amount varchar(max) NULL,
    RRN varchar(max) NULL, CardNumber varchar(max) NULL, Description nvarchar(max) NULL,
    DescriptionNo2 nvarchar(max) NULL, Referall bigint NULL, Number int NULL, Paid bit NULL,
    SaleObjectID bigint NULL, SaleID int NULL, Payments varchar(max) NULL, RefTableUID int NULL,
    RefTableRecID int NULL
)
GO

-- Saves a sale's bills and returns them.
CREATE PROCEDURE usp_xrm_SaveAndReturnBillsForSaleObject
    @ctBill_ID uniqueidentifier, @InvoiceNum varchar(max), @Amount varchar(max), @RRN varchar(max),
    @CardNumber varchar(max), @Description nvarchar(max), @DescriptionNo2 nvarchar(max), @Referall bigint,
    @Number int, @Paid bit, @ID bigint, @SaleID int, @Payments varchar(max), @RefTableUID int,
    @RefTableRecID int, @Spare varchar(max)
AS
BEGIN
    INSERT INTO SaleBills (ctBill_ID, InvoiceNum, Amount, RRN, CardNumber, Description, DescriptionNo2,
        Referall, Number, Paid, SaleObjectID, SaleID, Payments, RefTableUID, RefTableRecID)
        VALUES (@ctBill_ID, @InvoiceNum, @Amount, @RRN, @CardNumber, @Description, @DescriptionNo2,
        @Referall, @Number, @Paid, @ID, @SaleID, @Payments, @RefTableUID, @RefTableRecID);
    SELECT * FROM SaleBills WHERE ctBill_ID = @ctBill_ID
END
GO

-- A card transaction's bills as Globals.InsertPayTransBill sends them (comma lists closed by "'",
-- bill types as "id#amount#rrn#account#due#description#paytype" records).
CREATE TABLE PayTransBills (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TransID uniqueidentifier NULL, PayType varchar(max) NULL, Batch varchar(max) NULL,
    InvoiceNo varchar(max) NULL, AcctId varchar(max) NULL, Category int NULL, Success bit NULL,
    Refunded bit NULL, PayTypeID int NULL, Reffno bigint NULL, WSAPI int NULL, TerminalNo int NULL,
    BillTypeID varchar(max) NULL, CardTypeID int NULL, ShowTrans bit NULL, DueDate varchar(max) NULL,
    TraceNo bigint NULL, RRN varchar(max) NULL, BankCode varchar(max) NULL, Description varchar(max) NULL,
    MerchantID int NULL, MerchantChannelID int NULL, BusinessTypeID int NULL, CardNo nvarchar(50) NULL,
    PayDesc nvarchar(max) NULL, ApproveCode varchar(50) NULL, TerminalUsageTypeID int NULL
)
GO

-- Records a card transaction's bills and returns the record.
CREATE PROCEDURE InsertPayTransBill
    @TransID uniqueidentifier, @PayType varchar(max), @Batch varchar(max), @InvoiceNo varchar(max),
    @AcctId varchar(max), @Category int, @Success bit, @Refunded bit, @PayTypeID int, @Reffno bigint,
    @WSAPI int, @TerminalNo int, @BillTypeID varchar(max), @CardTypeID int, @ShowTrans bit,
    @DueDate varchar(max), @TraceNo bigint, @RRN varchar(max), @BankCode varchar(max),
    @Description varchar(max), @MerchantID int, @MerchantChannelID int, @BusinessTypeID int,
    @CardNo nvarchar(50), @PayDesc nvarchar(max), @ApproveCode varchar(50), @TerminalUsageTypeID int
AS
BEGIN
    INSERT INTO PayTransBills (TransID, PayType, Batch, InvoiceNo, AcctId, Category, Success, Refunded,
        PayTypeID, Reffno, WSAPI, TerminalNo, BillTypeID, CardTypeID, ShowTrans, DueDate, TraceNo, RRN,
        BankCode, Description, MerchantID, MerchantChannelID, BusinessTypeID, CardNo, PayDesc,
        ApproveCode, TerminalUsageTypeID)
        VALUES (@TransID, @PayType, @Batch, @InvoiceNo, @AcctId, @Category, @Success, @Refunded,
        @PayTypeID, @Reffno, @WSAPI, @TerminalNo, @BillTypeID, @CardTypeID, @ShowTrans, @DueDate, @TraceNo,
        @RRN, @BankCode, @Description, @MerchantID, @MerchantChannelID, @BusinessTypeID, @CardNo, @PayDesc,
        @ApproveCode, @TerminalUsageTypeID);
    SELECT * FROM PayTransBills WHERE TransID = @TransID
END
GO

-- A paid bill as the order module's bill payment (PosDatabase.SavePaymentBill, set_PaymentBill) sends it: its
-- lines as comma lists, its payments as "type|amount|rrn|..." records.
CREATE TABLE PaymentBills (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UnitId uniqueidentifier NULL, Amount int NULL, Barcode nvarchar(200) NULL, PayBillTypeID int NULL,
    PayTypeID int NULL, ShPayTypeId int NULL, UserID int NULL, DueDates varchar(max) NULL,
    RRNs varchar(max) NULL, Portion varchar(max) NULL, Account varchar(max) NULL,
    Descriptions varchar(max) NULL, isPaid nvarchar(max) NULL, Is114 bit NULL, isHelper bit NULL,
    DebtID bigint NULL, BarcodeIdentifier bigint NULL, FireInsTodayId bigint NULL,
    OtherDebtType tinyint NULL, OtherDebtStatus tinyint NULL, YearNo tinyint NULL, AccountId int NULL,
    Payments varchar(max) NULL, BillID nvarchar(200) NULL, PaymentID nvarchar(200) NULL,
    MunicipalID nvarchar(200) NULL, PaymentID_Main bigint NULL, BarcodeOwner nvarchar(200) NULL,
    BillInfoID bigint NULL, BillID_Main bigint NULL, PeyId nvarchar(200) NULL
)
GO

-- Records a bill's payment and returns the record.
CREATE PROCEDURE set_PaymentBill
    @UnitId uniqueidentifier, @Amount int, @Barcode nvarchar(200), @PayBillTypeID int, @PayTypeID int,
    @ShPayTypeId int, @UserID int, @DueDates varchar(max), @RRNs varchar(max), @Portion varchar(max),
    @Account varchar(max), @Descriptions varchar(max), @isPaid nvarchar(max), @Is114 bit, @isHelper bit,
    @DebtID bigint, @BarcodeIdentifier bigint, @FireInsTodayId bigint, @OtherDebtType tinyint,
    @OtherDebtStatus tinyint, @YearNo tinyint, @AccountId int, @Payments varchar(max),
    @BillID nvarchar(200), @PaymentID nvarchar(200), @MunicipalID nvarchar(200), @PaymentID_Main bigint,
    @BarcodeOwner nvarchar(200), @BillInfoID bigint, @BillID_Main bigint, @PeyId nvarchar(200)
AS
BEGIN
    INSERT INTO PaymentBills (UnitId, Amount, Barcode, PayBillTypeID, PayTypeID, ShPayTypeId, UserID,
        DueDates, RRNs, Portion, Account, Descriptions, isPaid, Is114, isHelper, DebtID,
        BarcodeIdentifier, FireInsTodayId, OtherDebtType, OtherDebtStatus, YearNo, AccountId, Payments,
        BillID, PaymentID, MunicipalID, PaymentID_Main, BarcodeOwner, BillInfoID, BillID_Main, PeyId)
        VALUES (@UnitId, @Amount, @Barcode, @PayBillTypeID, @PayTypeID, @ShPayTypeId, @UserID,
        @DueDates, @RRNs, @Portion, @Account, @Descriptions, @isPaid, @Is114, @isHelper, @DebtID,
        @BarcodeIdentifier, @FireInsTodayId, @OtherDebtType, @OtherDebtStatus, @YearNo, @AccountId,
        @Payments, @BillID, @PaymentID, @MunicipalID, @PaymentID_Main, @BarcodeOwner, @BillInfoID,
        @BillID_Main, @PeyId);
    SELECT * FROM PaymentBills WHERE ID = SCOPE_IDENTITY()
END
GO

-- ---- 003_RenreNo reports (MenuReport): the places, goods, ledgers and orders the
-- report menu reads ----

-- The program's kinds of things by ShortTitle (order types 'Order', pay types 'PayBill', goods
-- categories 'CategoryGoods', delivery types 'DeliveryType', provinces, companies...).
CREATE TABLE Place (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Topic nvarchar(100) NULL,
    Title nvarchar(100) NULL,
    ShortTitle nvarchar(50) NULL,
    DataCode nvarchar(20) NULL,
    TypeID int NULL,
    Deleted bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE Goods (
    Id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Topic nvarchar(100) NULL,
    DeleteUser int NOT NULL DEFAULT 1
)
GO

CREATE TABLE Ledger (
    Id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Topic nvarchar(100) NULL,
    Deleted bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE CompanyInfo (
    Name nvarchar(100) NULL,
    LastSaleDate datetime NULL
)
GO

-- One row an order: Date and WorkDate are Persian yyyyMMdd (20000000 marks a cancelled order's
-- date), FirstEvent the date of its first event, FirstTime HHmm, OrderType the order type ids each
-- closed by ',', Total the amount after
-- Discount; IsPaid once its bills are paid.
CREATE TABLE Orders (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrderNumber int NULL,
    Date int NOT NULL,
    WorkDate int NOT NULL,
    FirstTime int NOT NULL DEFAULT 0,
    FirstEvent int NULL,
    EventID int NOT NULL DEFAULT 0,
    OrderType nvarchar(50) NULL,
    CustomerCode int NOT NULL DEFAULT 0,
    CustomerID int NULL,
    CustomerIDName nvarchar(100) NULL,
    FatherName nvarchar(100) NULL,
    Address1 nvarchar(200) NULL,
    CustomerComment nvarchar(200) NULL,
    CacheName nvarchar(100) NULL,
    Total decimal(18,0) NOT NULL DEFAULT 0,
    Discount decimal(18,0) NOT NULL DEFAULT 0,
    CourierCost decimal(18,0) NOT NULL DEFAULT 0,
    Tax decimal(18,0) NOT NULL DEFAULT 0,
    Credit decimal(18,0) NOT NULL DEFAULT 0,
    Coupon decimal(18,0) NOT NULL DEFAULT 0,
    Pay decimal(18,0) NOT NULL DEFAULT 0,
    Balance decimal(18,0) NOT NULL DEFAULT 0,
    IsCancel bit NOT NULL DEFAULT 0,
    IsPaid bit NOT NULL DEFAULT 0,
    PackCount int NULL,
    Sell decimal(18,0) NULL,
    GoodsID1 nvarchar(max) NULL,
    GoodNum nvarchar(max) NULL,
    Num nvarchar(max) NULL,
    SoporshatPack nvarchar(50) NULL,
    PackClose bit NULL,
    DeliveryPayChoice nvarchar(50) NULL,
    PaymentID nvarchar(50) NULL,
    PayChoice nvarchar(100) NULL,
    DeliveryType nvarchar(50) NULL,
    priPK int NULL,
    PersonalID int NULL,
    Official bit NOT NULL DEFAULT 0,
    RPCode int NULL,
    CompanyPartnerID int NULL,
    CompanyID int NULL
)
GO

CREATE VIEW ViewOrders AS SELECT * FROM Orders
GO

-- ---- 003_RenreNo customers and store settings (MenuCustomers, AddCustomer, AddCurier,
-- AddKiosk, AddTablet, AddBoneCodes, MainSetting) ----

-- The customers (MenuCustomers' list, AddCustomer, the order screen's SelectCustomer). Dates are
-- Persian yyyyMMdd numbers, birth and marriage days month and day; IsLegal marks a company.
CREATE TABLE Customer (
    CustomerCode int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CustomerID nvarchar(50) NULL,
    FullName nvarchar(200) NULL,
    Phone nvarchar(20) NULL,
    Mobile nvarchar(20) NULL,
    Address nvarchar(500) NULL,
    Email nvarchar(100) NULL,
    ElseTels nvarchar(500) NULL,
    MelliCode nvarchar(20) NULL,
    Description nvarchar(500) NULL,
    FavoriteFood nvarchar(200) NULL,
    CharacterType nvarchar(200) NULL,
    CulturalBrigade nvarchar(200) NULL,
    EconomicBrigade nvarchar(200) NULL,
    DiscountPercent int NULL,
    CourierCost bigint NULL,
    Sex bit NULL, IsLegal bit NULL, PSP bit NULL, Married bit NULL, Infant bit NULL, Child bit NULL,
    BirthDate nvarchar(10) NULL,
    MarriageDate nvarchar(10) NULL,
    CompanyID int NULL,
    NeighbourhoodID int NULL,
    ProvinceID int NULL,
    Age int NULL,
    PostalCode nvarchar(20) NULL,
    InsuranceCode bigint NULL,
    StartWorkDate int NULL,
    StartInsuranceDate int NULL,
    FatherName nvarchar(100) NULL,
    BirthCertificateNo bigint NULL,
    BirthCertificateSerial bigint NULL,
    BirthCertificateIssuePlace nvarchar(100) NULL,
    CustomerType int NULL,
    RegistrationDate int NULL,
    TotalBuy bigint NULL,
    LastBuydate_M int NULL,
    IsCurrentOrder int NULL
)
GO

-- The companies of the customers and of the voucher codes (tblCompany), the voucher companies of
-- AddBoneCodes (CompanyBone), their price lists and the voucher codes.
CREATE TABLE tblCompany (
    CompanyID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CompanyName nvarchar(200) NULL,
    CompanyMaxValue bigint NULL,
    HeaderName nvarchar(200) NULL,
    HeaderMobile nvarchar(20) NULL,
    PriceWuntID int NULL
)
GO

CREATE TABLE tblPriceWunt (
    PriceWunt_IDB1 int NOT NULL PRIMARY KEY
)
GO

CREATE TABLE CompanyBone (
    CompanyID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CompanyName nvarchar(200) NULL,
    MaxVal bigint NULL,
    HeaderName nvarchar(200) NULL,
    HeaderMobile nvarchar(20) NULL
)
GO

CREATE TABLE BoneCode (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BoneCode nvarchar(50) NULL,
    CompanyID int NULL,
    StoreID int NULL,
    Customer_Code nvarchar(50) NULL,
    FullName nvarchar(200) NULL,
    MelliCode nvarchar(20) NULL,
    BuyPrice bigint NULL,
    DependantsNumber int NULL,
    Used bit NULL
)
GO

-- The couriers (AddCurier, MenuCustomers' courier tab), the lending partners and the
-- neighbourhoods with their delivery cost by delivery type.
CREATE TABLE tblPick (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    FullName nvarchar(200) NULL,
    Phone nvarchar(20) NULL,
    Mobile nvarchar(20) NULL,
    PickNumberPlate nvarchar(50) NULL,
    Address nvarchar(500) NULL,
    Commission nvarchar(50) NULL,
    IDCardNo nvarchar(20) NULL,
    NationalCardNo nvarchar(20) NULL,
    Active bit NULL,
    CustomerID int NULL
)
GO

CREATE TABLE CompanyPartner (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PartnerName nvarchar(200) NULL,
    LendingPercent decimal(5, 2) NULL,
    Active bit NULL
)
GO

CREATE TABLE DeliveryType (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Topic nvarchar(100) NULL,
    GoodID int NULL
)
GO

CREATE TABLE Neighbourhood (
    NeighbourhoodID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Topic nvarchar(200) NULL,
    Cost bigint NULL,
    Active bit NULL,
    DeliveryTypeID int NULL
)
GO

-- The store's settings that MainSetting keeps in the Store row besides those the sync service reads:
-- OrderSetting and PrintSetting hold its order and print flags, one bit each.
ALTER TABLE Store ADD StoreID int NULL, IsActive bit NULL, StoreName_En nvarchar(100) NULL, Logo2 varbinary(max) NULL,
    TaxPercent decimal(5, 2) NULL, FishMessage_En nvarchar(max) NULL, KioskFishMessage_En nvarchar(max) NULL,
    DisplayMessage nvarchar(max) NULL, SalesTax int NULL, LedgerIDTax int NULL, LedgerIDSales int NULL, LedgerIDStore int NULL,
    LedgerIDCash int NULL, SaloonTypeRequired bit NULL, SMSLineType int NULL, SMSLineNumber nvarchar(200) NULL,
    SMSUserName nvarchar(100) NULL, SMSPassword nvarchar(100) NULL, SMSSellWebsite nvarchar(max) NULL,
    SMSTableEmpty nvarchar(max) NULL, SMSPanel int NULL
GO

-- The stores as the setting lists show them.
CREATE VIEW vStore AS
    SELECT StoreID AS ID, StoreName AS LName, 0 AS TabletOnline FROM Store
GO

-- The first order number of each store (StartOrderNumber, written by the store tab; Gadget, read by it).
CREATE TABLE StartOrderNumber (
    StoreID int NOT NULL,
    StartNumber int NOT NULL
)
GO

CREATE VIEW Gadget AS
    SELECT StoreID AS ID, StoreID, StartNumber FROM StartOrderNumber
GO

-- The roles of Login (Roles) with the rights each has (a list ",3,7," of RoleAccess IDs), under the
-- names the user tab reads them by; the users (Login's Users) under the names it shows and saves them by.
ALTER TABLE Roles ADD AccessIDList nvarchar(max) NULL
GO

CREATE VIEW Role AS
    SELECT RollID AS ID, RollName AS LName, AccessIDList AS Access FROM Roles
GO

CREATE VIEW Roll AS
    SELECT RollID, RollName AS Name, AccessIDList FROM Roles
GO

-- The rights a role can have, each under the part of the program (ParentTag) it belongs to.
CREATE TABLE RoleAccess (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LName nvarchar(100) NULL,
    ParentTag int NULL
)
GO

CREATE VIEW Access AS
    SELECT UserID, PersonalID, RollID, PassWord, ColX AS FullName, ColAJ AS AccessLevel, [אלאייווה] AS Access FROM Users
GO

CREATE VIEW vUser AS
    SELECT UserID, PersonalID, RollID, PassWord, ColX AS FullName, ColAJ AS AccessLevel, [אלאייווה] AS Access FROM Users
GO

CREATE PROCEDURE U_GetUsers
AS
    SELECT * FROM vUser
GO

-- The section printers: the station's printer (PrinterName, one installed on this machine), its
-- name, path and place, its kind and the goods' type it prints.
CREATE TABLE PrinterType (
    ID int NOT NULL PRIMARY KEY,
    LName nvarchar(100) NULL
)
GO

CREATE TABLE Printer (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PrinterName nvarchar(200) NULL,
    Printer_Name nvarchar(200) NULL,
    Printer_Path nvarchar(200) NULL,
    Printer_LocationStationValue nvarchar(200) NULL,
    PrinterTypeID int NULL,
    GoodTypeID int NULL,
    IP nvarchar(50) NULL
)
GO

-- The saloons (LNSH the name, LNLA the type) and their tables (the order screen shows them).
CREATE TABLE Saloon (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LNSH nvarchar(100) NULL,
    LNLA int NULL,
    Image varbinary(max) NULL,
    Active bit NULL,
    del bit NULL
)
GO

CREATE TABLE [Table] (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    NameTA nvarchar(100) NULL,
    SaloonID int NULL,
    Display bit NULL
)
GO

-- The kiosks and tablets of the kiosk tab (Instance), the kiosks of AddKiosk and the tablets of
-- AddTablet, and the modes a store works in.
CREATE TABLE Instance (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    KioskOrTablet nvarchar(10) NULL,
    InstanceName nvarchar(100) NULL,
    PC_Name nvarchar(100) NULL,
    Tablet_Name nvarchar(100) NULL,
    KioskID int NULL,
    TabletID int NULL,
    IP nvarchar(50) NULL,
    Place nvarchar(100) NULL,
    AccountID int NULL,
    StoreID int NULL,
    Customer_PDID int NULL
)
GO

CREATE PROCEDURE Bk_GetKiosk
AS
    SELECT * FROM Instance WHERE KioskOrTablet = 'Kiosk'
GO

CREATE PROCEDURE Bk_GetTablet
AS
    SELECT * FROM Instance WHERE KioskOrTablet = 'Tablet'
GO

CREATE TABLE Kiosk (
    KioskID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    InstanceName nvarchar(100) NULL,
    KioskName nvarchar(100) NULL,
    PlaceName nvarchar(100) NULL,
    IPAddress nvarchar(50) NULL,
    IP_PosServer nvarchar(50) NULL,
    IPPrinter nvarchar(50) NULL,
    KioskAppVersion nvarchar(50) NULL,
    RemoteID bigint NULL,
    RemoteID2 bigint NULL,
    IsActive bit NULL,
    FaEnArConfig varbinary(10) NULL,
    StoreID int NULL,
    AccountID int NULL,
    DetailAccountID int NULL
)
GO

CREATE TABLE POSTerminals.PosTerminal (
    POSID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    InstanceName nvarchar(100) NULL,
    PCName nvarchar(100) NULL,
    Place nvarchar(100) NULL,
    IP nvarchar(50) NULL,
    StoreID int NULL,
    AccountID int NULL,
    DetailAccountID int NULL,
    Active bit NULL,
    Options varbinary(10) NULL
)
GO

CREATE TABLE Mode (
    ID int NOT NULL PRIMARY KEY,
    LName nvarchar(100) NULL
)
GO

-- The awards: customer ranks, gifts and gift plans (GiftTbl and GiftPlanView as the award tab
-- reads them), the award plan, the discount plan, and the password of the orders received.
CREATE TABLE Rank (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LName nvarchar(100) NULL
)
GO

CREATE TABLE Gift (
    GiftID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LName nvarchar(100) NULL,
    RankID int NULL
)
GO

CREATE VIEW GiftTbl AS
    SELECT * FROM Gift
GO

CREATE TABLE GiftPlan (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LName nvarchar(100) NULL,
    RankID int NULL,
    GiftID int NULL
)
GO

CREATE VIEW GiftPlanView AS
    SELECT * FROM GiftPlan
GO

CREATE TABLE AdminSetting (
    MaxAwardInDay int NULL,
    InHour int NULL,
    FiHour int NULL,
    GetAwardDay nvarchar(7) NULL,
    MaxAwardOf_Different_Activity int NULL,
    MinimumSpaceForSendAward int NULL
)
GO

CREATE TABLE AdminDiscount (
    DayAndHour varbinary(3) NULL
)
GO

CREATE TABLE AdminPassword (
    Password nvarchar(50) NULL
)
GO

-- The sayings printed on the receipts (a hadith, a poem or a quote).
CREATE TABLE Quote (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Quote nvarchar(100) NULL,
    TxtAwardType nvarchar(100) NULL,
    Message nvarchar(max) NULL,
    Plate nvarchar(100) NULL
)
-- ---- 003_RenreNo accounting (MenuAccounting, AddLedger, AddDocs, AddTreasury, BalanceSheet):
-- the chart's ledgers, the vouchers and the fiscal years ----

-- The ledgers of the chart (AddLedger adds and edits them, SelectLedger picks them): LedgerID is
-- the parent's code followed by two digits; CategoryID the level, TypeID a CodingTypes row;
-- Detailable marks the ledgers whose voucher rows need a detail account. Balance is set from the
-- chart's context menu.
CREATE TABLE Ledgers (
    LedgerID int NOT NULL PRIMARY KEY,
    Topic nvarchar(200) NOT NULL,
    Topic_En nvarchar(200) NULL,
    CategoryID int NULL,
    ParentID int NULL,
    TypeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    Detailable bit NOT NULL DEFAULT 0,
    Deleted bit NOT NULL DEFAULT 0,
    WithTaxCollect bit NOT NULL DEFAULT 0,
    SalePrice bigint NULL,
    SellPrice bigint NULL,
    Balance bigint NULL
)
GO
-- The kinds of ledger the ledger dialog offers.
CREATE TABLE CodingTypes (TypeID int NOT NULL PRIMARY KEY, TypeName nvarchar(100) NOT NULL)
GO
-- The journal vouchers (AddDocs): a voucher's header (Num in its fiscal year, RegDate yyyyMMdd,
-- Rank its recorder, ID2 the ledger it is booked under, Draft, Val 0 until checked) and its rows,
-- which carry the header's ID in DocumentID (ledger, description, debit, credit, detail accounts).
CREATE TABLE Doc_Tbl (
    ID uniqueidentifier NOT NULL DEFAULT NEWID() PRIMARY KEY,
    RegDate int NULL,
    Rank int NULL,
    Description nvarchar(250) NULL,
    Num int NULL,
    Num2 int NULL,
    ID2 int NULL,
    Draft int NOT NULL DEFAULT 0,
    Val int NOT NULL DEFAULT 0,
    DocumentID uniqueidentifier NULL,
    RowNo int NULL,
    LedgerID int NULL,
    Debit bigint NULL,
    Credit bigint NULL,
    DetailAccountID int NULL,
    DetailAccountID1 int NULL,
    PayBillID uniqueidentifier NULL,
    FactureID uniqueidentifier NULL,
    Lock bit NULL,
    DocumentNumber int NULL,
    RecordDate int NULL
)
GO
-- AddDocs reads the voucher it inserts back from its insert (its ID, number and date).
CREATE TRIGGER Doc_Tbl_Inserted ON Doc_Tbl AFTER INSERT AS
    SELECT ID, Num, RegDate FROM inserted
GO
-- The fiscal years and the month each starts with.
CREATE TABLE FiscalYears (FiscalYear int NOT NULL PRIMARY KEY, StartMonth int NOT NULL DEFAULT 1)
GO
-- The general ledger's settlement accounts (the balance sheet's adjustment account).
CREATE TABLE General_Ledger_Settings (Account_Setting_ID int NOT NULL PRIMARY KEY, Account_Name nvarchar(200) NOT NULL)

-- ---- 003_RenreNo payroll (MenuPayroll, AddContract, AddWage): staff, cost centres, the
-- year's calendar, contracts and wages ----

CREATE TABLE Staff (
    Number int NOT NULL PRIMARY KEY,
    FullName nvarchar(100) NULL,
    Email nvarchar(100) NULL,
    MelliCode nvarchar(20) NULL
)
GO

-- The cost centres: a headline one has no HeadlineEmploymentId.
CREATE TABLE Employment (
    PostId int NOT NULL PRIMARY KEY,
    PostTitle nvarchar(100) NULL,
    HeadlineEmploymentId uniqueidentifier NULL
)
GO

CREATE TABLE Workhouse (Number int NOT NULL PRIMARY KEY, Title nvarchar(100) NULL)
GO
CREATE TABLE TaxOffice (Number int NOT NULL PRIMARY KEY, Title nvarchar(100) NULL)
GO

-- The year's calendar: four bytes a month (most significant first), bit d-1 set when day d is a
-- working day.
CREATE TABLE WorkDays (FiscalYear int NOT NULL PRIMARY KEY, Number varbinary(48) NOT NULL)
GO

-- A staff member's contract from EffectiveMonth to DueMonth (EffectiveDate, DueDate: yyyyMM).
-- The factors are in tenths (15 is 1.5); WorkPlan is byte 0 the working weekdays' bits, then the
-- start, finish, overtime, D and rest times of the seven days (hhm, 173 for 17:30).
CREATE TABLE Contract (
    ID uniqueidentifier NOT NULL PRIMARY KEY,
    StaffCode int NOT NULL,
    EffectiveYear int NOT NULL, EffectiveMonth int NOT NULL, DueYear int NOT NULL, DueMonth int NOT NULL,
    EffectiveDate int NULL, DueDate int NULL, RegDate int NULL, IsEnable bit NOT NULL DEFAULT 1,
    MonthlySalary int NOT NULL DEFAULT 0, MonthlySalaryBalance int NOT NULL DEFAULT 0, OtherBenefits int NOT NULL DEFAULT 0,
    OtherDeductions int NOT NULL DEFAULT 0, RentRebate int NOT NULL DEFAULT 0, BasicYears int NULL, PositionAllowance int NULL,
    ResponsibilityRight int NULL, FamilyAllowance int NOT NULL DEFAULT 0, ChildrenAllowance int NOT NULL DEFAULT 0,
    MeritPay int NOT NULL DEFAULT 0, FreightAllowance int NOT NULL DEFAULT 0, GroceryRight int NOT NULL DEFAULT 0,
    HourlyWages int NOT NULL DEFAULT 0, DailyWages int NOT NULL DEFAULT 0, SeverancePay int NOT NULL DEFAULT 0, LoanDeduction int NOT NULL DEFAULT 0,
    InsuranceDeduction int NOT NULL DEFAULT 0, Insurance int NOT NULL DEFAULT 0, ComplementaryInsurance int NULL, TaxDeduction int NULL,
    OfficialSalary int NULL, OfficialJobAllowance int NULL, ComplementaryInsuranceDeduction int NOT NULL DEFAULT 0,
    PromissoryNoteAmount int NOT NULL DEFAULT 0, DelayFactor int NOT NULL DEFAULT 10, MissionFactor int NOT NULL DEFAULT 10,
    OvertimeFactor int NOT NULL DEFAULT 10, LeaveClearanceInMonth int NULL, LeaveBalance int NULL, WorkPlan varbinary(36) NOT NULL,
    JobPosition nvarchar(100) NULL, WorkhouseID int NULL, MedicalInsuranceID int NULL, CostCenterID int NULL, HeadlineCostCenterID int NULL
)
GO

-- A month's wage of a contract (Date: yyyyMM); the hours are in tenths. Balance marks a leave
-- settlement, whose AllowLeaveHours the next months start from.
CREATE TABLE Wage (
    ID uniqueidentifier NOT NULL PRIMARY KEY,
    Year int NOT NULL, Month int NOT NULL, Date int NOT NULL, StaffCode int NOT NULL, ContractID uniqueidentifier NOT NULL,
    Balance bit NOT NULL DEFAULT 0, AllowLeaveHours decimal(18,2) NULL, AllowOvertimeHours decimal(18,2) NULL,
    Wage bigint NULL, NetPay bigint NULL, Remaining bigint NULL, Reward bigint NULL, leaveBalance bigint NULL, Porsant bigint NULL,
    MeritPay bigint NULL, SeverancePay bigint NULL, OtherBenefits bigint NULL, OtherDeductions bigint NULL, TaxDeduction bigint NULL,
    AdvancePayment bigint NULL, AdvancePaymentDeduction bigint NULL, LoanDeduction bigint NULL, Loan bigint NULL,
    FamilyAllowance bigint NULL, ChildrenAllowance bigint NULL, FreightAllowance bigint NULL, GroceryRight bigint NULL,
    RentRebate bigint NULL, BasicYears bigint NULL, ResponsibilityRight bigint NULL, PositionAllowance bigint NULL,
    InsuranceDeduction bigint NULL, ComplementaryInsuranceDeduction bigint NULL, OfficialSalary bigint NULL, OfficialJobAllowance bigint NULL,
    DutyHours decimal(18,2) NULL, OvertimeHours decimal(18,2) NULL, DeductionHours decimal(18,2) NULL, LeaveHoursInMonth decimal(18,2) NULL,
    WorkHoursInMonth decimal(18,2) NOT NULL DEFAULT 0, DelayHours decimal(18,2) NOT NULL DEFAULT 0, LeaveHours decimal(18,2) NOT NULL DEFAULT 0,
    VacationHours decimal(18,2) NOT NULL DEFAULT 0, MissionHours decimal(18,2) NOT NULL DEFAULT 0,
    CostCenterID int NULL, HeadlineCostCenterID int NULL, WorkhouseID int NULL
)
GO

-- The tax and insurance settings: a nonzero EmployerIncomeTaxX puts the wage screen's amount X in
-- the taxable base, a nonzero EmployeeIncomeTaxX in the insurable base.
CREATE TABLE TotalTaxes (
    EmployerIncomeTaxLeaveHoursInMonth int NOT NULL DEFAULT 0,
    EmployerIncomeTaxRemainLeaveHours int NOT NULL DEFAULT 0,
    EmployerIncomeTaxDeductionHours int NOT NULL DEFAULT 0,
    EmployerIncomeTaxOvertimeHours int NOT NULL DEFAULT 0, EmployerIncomeTaxDutyHours int NOT NULL DEFAULT 0,
    EmployerIncomeTaxNetPay int NOT NULL DEFAULT 0, EmployerIncomeTaxWage int NOT NULL DEFAULT 0,
    EmployerIncomeTaxWage1 int NOT NULL DEFAULT 0, EmployerIncomeTaxReward int NOT NULL DEFAULT 0,
    EmployerIncomeTaxLeaveBalance int NOT NULL DEFAULT 0, EmployerIncomeTaxRentRebate int NOT NULL DEFAULT 0,
    EmployerIncomeTaxFamilyAllowance int NOT NULL DEFAULT 0,
    EmployerIncomeTaxChildrenAllowance int NOT NULL DEFAULT 0,
    EmployerIncomeTaxFreightAllowance int NOT NULL DEFAULT 0,
    EmployerIncomeTaxGroceryRight int NOT NULL DEFAULT 0,
    EmployerIncomeTaxSeverancePay int NOT NULL DEFAULT 0,
    EmployerIncomeTaxLoanDeduction int NOT NULL DEFAULT 0,
    EmployerIncomeTaxInsuranceDeduction int NOT NULL DEFAULT 0,
    EmployerIncomeTaxInsuranceEmployer int NOT NULL DEFAULT 0,
    EmployerIncomeTaxComplementaryInsuranceDeduction int NOT NULL DEFAULT 0,
    EmployerIncomeTaxMeritPay int NOT NULL DEFAULT 0, EmployerIncomeTaxOtherDeduction int NOT NULL DEFAULT 0,
    EmployerIncomeTaxOtherBenefits int NOT NULL DEFAULT 0,
    EmployerIncomeTaxAdvancePayment int NOT NULL DEFAULT 0,
    EmployerIncomeTaxAdvancePaymentDeduction int NOT NULL DEFAULT 0,
    EmployerIncomeTaxAllowOvertimeHours int NOT NULL DEFAULT 0, EmployerIncomeTaxLoan int NOT NULL DEFAULT 0,
    EmployerIncomeTaxTaxDeduction int NOT NULL DEFAULT 0,
    EmployerIncomeTaxOfficialSalary int NOT NULL DEFAULT 0,
    EmployerIncomeTaxOfficialJobAllowance int NOT NULL DEFAULT 0,
    EmployerIncomeTaxOverTime int NOT NULL DEFAULT 0, EmployerIncomeTaxDelay int NOT NULL DEFAULT 0,
    EmployerIncomeTaxMission int NOT NULL DEFAULT 0, EmployerIncomeTaxDeduction int NOT NULL DEFAULT 0,
    EmployerIncomeTaxPorsant int NOT NULL DEFAULT 0,
    EmployerIncomeTaxPositionAllowance int NOT NULL DEFAULT 0,
    EmployerIncomeTaxResponsibilityRight int NOT NULL DEFAULT 0,
    EmployerIncomeTaxBasicYears int NOT NULL DEFAULT 0,
    EmployerIncomeTaxRemainingBefore int NOT NULL DEFAULT 0,
    EmployerIncomeTaxRemaining int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxLeaveHoursInMonth int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxRemainLeaveHours int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxDeductionHours int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxOvertimeHours int NOT NULL DEFAULT 0, EmployeeIncomeTaxDutyHours int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxNetPay int NOT NULL DEFAULT 0, EmployeeIncomeTaxWage int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxWage1 int NOT NULL DEFAULT 0, EmployeeIncomeTaxReward int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxLeaveBalance int NOT NULL DEFAULT 0, EmployeeIncomeTaxRentRebate int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxFamilyAllowance int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxChildrenAllowance int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxFreightAllowance int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxGroceryRight int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxSeverancePay int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxLoanDeduction int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxInsuranceDeduction int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxInsuranceEmployer int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxComplementaryInsuranceDeduction int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxMeritPay int NOT NULL DEFAULT 0, EmployeeIncomeTaxOtherDeduction int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxOtherBenefits int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxAdvancePayment int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxAdvancePaymentDeduction int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxAllowOvertimeHours int NOT NULL DEFAULT 0, EmployeeIncomeTaxLoan int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxTaxDeduction int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxOfficialSalary int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxOfficialJobAllowance int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxOverTime int NOT NULL DEFAULT 0, EmployeeIncomeTaxDelay int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxMission int NOT NULL DEFAULT 0, EmployeeIncomeTaxDeduction int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxPorsant int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxPositionAllowance int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxResponsibilityRight int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxBasicYears int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxRemainingBefore int NOT NULL DEFAULT 0,
    EmployeeIncomeTaxRemaining int NOT NULL DEFAULT 0
)
GO

-- The official payslip's items that are paid (PBasic, POffic, HOvertime...), by ID.
CREATE TABLE Wage_Calc (ID nvarchar(20) NOT NULL PRIMARY KEY)
GO

-- The contract screen's cost kinds: PayOrDeduct 'sayli' counts CostName in the tax base, 'Sotooh'
-- in the insurance base.
CREATE TABLE StaffCosts (CostName nvarchar(50) NOT NULL, PayOrDeduct nvarchar(20) NOT NULL)

-- ---- 003_RenreNo invoices (FactureForm, SelectedFacture, SetPayBillFacture, ComplexPayBillFacture,
-- SelectedFactureCost) ----

-- Goods (an id in the screens' lists carries a last digit: StuffID * 10 for the base list),
-- their groups (Type: the parent group, 0 at the top), the stores and units, and the stock.
CREATE TABLE Stuffs (
    StuffID int NOT NULL PRIMARY KEY,
    Name nvarchar(200) NOT NULL,
    Topic2 nvarchar(200) NULL,
    Barcode nvarchar(50) NULL,
    Price bigint NOT NULL DEFAULT 0,
    UnitID int NULL,
    Type int NULL,
    TypeID int NULL,
    UnitCost bigint NULL,
    Active bit NOT NULL DEFAULT 1
)
GO
CREATE TABLE StuffTypes (ID int NOT NULL PRIMARY KEY, Name nvarchar(100) NOT NULL, Type int NOT NULL DEFAULT 0)
GO
CREATE TABLE Stores (ID int NOT NULL PRIMARY KEY, Name nvarchar(100) NOT NULL)
GO
CREATE TABLE Units (UnitID int NOT NULL PRIMARY KEY, Name nvarchar(50) NOT NULL)
GO
CREATE TABLE StuffStores (
    StuffID int NOT NULL,
    StoreID int NOT NULL,
    Quantity decimal(18, 3) NOT NULL DEFAULT 0,
    ValueID uniqueidentifier NULL,
    InventoryCode nvarchar(50) NULL
)
GO

-- The detail accounts an invoice is issued to or paid from (the lists carry ID * 10). Type 1 is a
-- cash box, 2 a party (customer or supplier), 3 a bank account; ids 1 and 2 stand for the
-- delivery and the tax rows of a bill and aren't offered for payment.
CREATE TABLE DetailAccounts (
    ID int NOT NULL PRIMARY KEY,
    Name nvarchar(200) NOT NULL,
    LedgerID int NULL,
    Type int NOT NULL DEFAULT 2,
    Address nvarchar(400) NULL,
    City nvarchar(100) NULL,
    PostalCode nvarchar(20) NULL,
    EconomicCode nvarchar(20) NULL,
    Phone nvarchar(30) NULL,
    Mobile nvarchar(30) NULL,
    Email nvarchar(100) NULL
)
GO
-- The pay types of a bill's rows (1 cash, 2 card or document, 5 credit, 6 cheque...);
-- DocumentTypeID marks those a split payment may use.
CREATE TABLE PayBillTypes (PayBillTypeID int NOT NULL PRIMARY KEY, Name nvarchar(50) NOT NULL, DocumentTypeID bit NOT NULL DEFAULT 1)
GO
-- The cash boxes and bank accounts of two kinds (DetailAccounts.Type) the pay dialog offers.
CREATE PROCEDURE FillAccountsComboBox_1
    @Kind1 int,
    @Kind2 int
AS
    SELECT ID AS DataID, Name AS DataDisplayMember, CAST(0 AS bit) AS IsParent, CAST(0 AS bit) AS IsDefault,
        0 AS Barcode, ID AS PersID, Type AS DataTypeID
    FROM DetailAccounts WHERE Type IN (@Kind1, @Kind2) ORDER BY ID
GO

-- The invoices the editor registers: the number in its year and side (fct_type 0 goods out, 1
-- goods in), the kind (FactoreTypeID) and topic, Persian date yyyyMMdd and time HHmm, the
-- account (with its list digit), the totals (goods before discount, discount, the invoice's
-- tax, all taxes, delivery, payable, what is left unpaid), the payments as text
-- (PayBillTypeID:Amount:RRN:AccountID:DueDate:Description:PayTypeID, comma separated),
-- base_type 5 forward or 6 return and base_status 5/8 (sales) or 2/3 (purchases).
CREATE TABLE Factures (
    FactureID uniqueidentifier NOT NULL PRIMARY KEY,
    FacNumber int NOT NULL,
    R_id uniqueidentifier NULL,
    FactoreTypeID int NOT NULL DEFAULT 0,
    FactureTopicID int NULL,
    fct_type int NOT NULL DEFAULT 0,
    FacDate int NOT NULL,
    FacTime int NULL,
    AccountDetailID int NULL,
    ConsumerID int NULL,
    BuyerCode int NULL,
    MarketerCode int NULL,
    MarketerShare bigint NULL,
    TotalCost bigint NOT NULL DEFAULT 0,
    AfterDis bigint NOT NULL DEFAULT 0,
    Tax bigint NOT NULL DEFAULT 0,
    TotalTaxed bigint NOT NULL DEFAULT 0,
    CourierCost bigint NOT NULL DEFAULT 0,
    TKllfaFac bigint NOT NULL DEFAULT 0,
    RestCost bigint NOT NULL DEFAULT 0,
    PayBillTypeID int NULL,
    FactureDetails nvarchar(max) NULL,
    Description nvarchar(max) NULL,
    Address nvarchar(max) NULL,
    CustomerName nvarchar(200) NULL,
    base_type int NOT NULL DEFAULT 5,
    base_status int NOT NULL DEFAULT 5,
    fct_isreturn int NOT NULL DEFAULT 0,
    finished int NOT NULL DEFAULT 0,
    Lending bit NOT NULL DEFAULT 0,
    Official bit NOT NULL DEFAULT 0,
    OfficialNumber nvarchar(50) NULL,
    Cancel bit NOT NULL DEFAULT 0,
    Delivered bit NOT NULL DEFAULT 0,
    DeliveryDate int NULL,
    SaleInvoiceNo int NULL,
    CostCenterID int NULL,
    LedgerID int NULL,
    UserID int NULL
)
GO
-- An invoice's rows as the editor's grid shows them.
CREATE TABLE FactureItems (
    FactureID uniqueidentifier NOT NULL,
    Radif int NOT NULL,
    StuffID int NOT NULL,
    StoreID int NULL,
    UnitID int NULL,
    Number decimal(18, 3) NOT NULL DEFAULT 0,
    Price decimal(18, 2) NOT NULL DEFAULT 0,
    TotalPrice decimal(18, 2) NULL,
    Des nvarchar(max) NULL,
    BespokenIDs nvarchar(max) NULL,
    ExpDate nvarchar(20) NULL,
    HideUnitCost bit NULL,
    ConsumerCode int NULL
)
GO
-- The invoice list's rows (FactureForm, SelectedFacture's ro): the columns in the order the
-- editor reads some of them by position, then the names the list and the editor read.
CREATE VIEW FactureRows AS
SELECT FactureID, FacNumber, R_id, FactoreTypeID, FactureTopicID, FacDate, FacTime, AccountDetailID, ConsumerID,
    BuyerCode, MarketerCode, MarketerShare, TotalCost, AfterDis, Tax, TotalTaxed, CourierCost, TKllfaFac,
    CAST(NULL AS bit) AS R_ConveringFacture, RestCost, PayBillTypeID, FactureDetails, Description,
    CAST(NULL AS uniqueidentifier) AS ConsumerAccount, Address, Official, OfficialNumber, CostCenterID, LedgerID, Cancel,
    Delivered, CustomerName, fct_type, base_type, Lending, fct_isreturn, finished,
    FactureID AS fct_id, FacNumber AS fct_num, FacDate AS fct_day, FacTime AS fct_hour, AccountDetailID AS account_ID,
    FacNumber AS FID, FacDate / 100 % 100 AS Month, CAST(NULL AS int) AS Serial, FactureID AS InventoryCode,
    CAST(NULL AS uniqueidentifier) AS ID, CAST(NULL AS bit) AS Reg_Doc_Facture, CAST(NULL AS bit) AS PaymentTypeID,
    CAST(NULL AS bit) AS Reg_Doc_Treasury, CAST(NULL AS uniqueidentifier) AS ContractStuffID,
    Cancel AS Cancled, CAST(NULL AS bit) AS CheckUsed, CAST(NULL AS uniqueidentifier) AS PO_PostID,
    CAST(NULL AS nvarchar(max)) AS GoneTable, CAST(NULL AS nvarchar(max)) AS GoneCode, CAST(NULL AS nvarchar(max)) AS GoneValue,
    TKllfaFac AS PayBillCost, CAST(0 AS bigint) AS OtherCost, TotalTaxed AS TTax, CAST(NULL AS bigint) AS TotalAllFacture,
    CAST(NULL AS nvarchar(50)) AS PayBillCode, CAST(NULL AS bit) AS AccountDetailKesm,
    FactureID AS Fi_29_FactureId, OfficialNumber AS Fi_148_OfficialNumber, CAST(NULL AS int) AS Fi_148_OfficialDate,
    CAST(NULL AS nvarchar(50)) AS Fi_9_TrackingCode, CAST(NULL AS bit) AS Fi_196_AccountingTrakingCode,
    CAST(NULL AS nvarchar(max)) AS Fi_197_CommentText, CAST(NULL AS bit) AS Fi_205_Tracking_transform,
    CAST(NULL AS int) AS Fi_207_TransformTypeId, CAST(NULL AS uniqueidentifier) AS Fi_209_OldFactureId,
    CAST(NULL AS nvarchar(50)) AS Fi_210_OldFactureTrackingCode, CAST(NULL AS uniqueidentifier) AS Fi_211_OldFactureDeatailId,
    CAST(NULL AS uniqueidentifier) AS Fi_212_OldFactureReceiptId, CAST(NULL AS nvarchar(50)) AS Fi_213_OldFactureReceiptTrackingCode,
    CAST(NULL AS int) AS Fi_214_OldFactureTransformTypeId, CAST(NULL AS uniqueidentifier) AS Fi_215_MainFactureId,
    CAST(NULL AS nvarchar(50)) AS Fi_219_VAT_No, CAST(NULL AS nvarchar(50)) AS Fi_220_CustomerVat
FROM Factures
GO
-- The list's kinds: goods out (sales), goods in (purchases), consignments and wastage; the
-- detail side holds each invoice's status.
CREATE VIEW tblFactureMainType AS SELECT * FROM FactureRows WHERE fct_type = 0 AND Lending = 0
GO
CREATE VIEW tblFacturePurchaseType AS SELECT * FROM FactureRows WHERE fct_type = 1
GO
CREATE VIEW tblFactureOrderType AS SELECT * FROM FactureRows WHERE fct_type = 0 AND Lending = 1
GO
CREATE VIEW tblFactureDetailType AS SELECT FactureID AS det_fct_id, base_status FROM Factures WHERE fct_type = 0
GO
CREATE VIEW tblFacturePurchaseDetailType AS SELECT FactureID AS det_fct_id, base_status FROM Factures WHERE fct_type = 1
GO
CREATE VIEW tblFactureWastageType AS
SELECT *, FacNumber AS wst_num, FacDate AS wst_day, FacTime AS wst_hour FROM FactureRows WHERE FactoreTypeID = 5
GO
-- The invoice and its settlement (SaleInvoiceNo), as the list's delete checks them.
CREATE VIEW Facture_Header AS SELECT * FROM Factures
GO
CREATE VIEW Facture_Detail_Header AS SELECT FactureID AS FatcureID, SaleInvoiceNo FROM Factures
GO
-- An invoice deleted from the lists (FactureForm, MenuAccounting), with its items.
CREATE PROCEDURE DeleteFacture
    @FactureID uniqueidentifier
AS
BEGIN
    DELETE FROM FactureItems WHERE FactureID = @FactureID
    DELETE FROM Factures WHERE FactureID = @FactureID
END
GO
-- The invoices by their year and number and by the contract number they name (EmergencyStatus
-- is not kept: none), as the editor checks an entered invoice or contract number.
CREATE VIEW FactureContracts AS
SELECT CAST(NULL AS uniqueidentifier) AS ID, MarketerCode AS Code, CAST(NULL AS nvarchar(200)) AS Contractor,
    CAST(NULL AS int) AS NumberofContract, FacDate / 10000 AS InvoiceYear, FacNumber AS InvoiceNumber,
    FactureID AS InvoiceID, CASE WHEN RestCost = 0 THEN 1 ELSE 0 END AS Paid, Official AS L2
FROM Factures
GO
CREATE TABLE Buyers (BuyerID int NOT NULL PRIMARY KEY, BuyerCode int NOT NULL)
GO
-- The signatures a printed invoice may carry (the accounting settings keep them).
CREATE TABLE Signs (Signeture int NOT NULL PRIMARY KEY, Name nvarchar(100) NULL, Ima varbinary(max) NULL)
GO
CREATE TABLE Bespokens (ID int NOT NULL PRIMARY KEY, Name nvarchar(100) NOT NULL)
GO
-- The journal entries an invoice's delivery is linked to.
CREATE TABLE HQ_Info (FacID uniqueidentifier NOT NULL)
GO
CREATE TABLE Huq_pro_dat (PID uniqueidentifier NOT NULL)
GO
-- The ingredients an invoice took from the stores (its cost, SelectedFactureCost); Topic is the
-- ingredient's name as it was taken.
CREATE TABLE Inventory_Ingredient (ID int NOT NULL PRIMARY KEY, Topic nvarchar(200) NOT NULL, CustomID int NULL)
GO
CREATE TABLE Withdrawal_Ingredient (
    ID int NOT NULL PRIMARY KEY,
    FactureID uniqueidentifier NOT NULL,
    IngredientID int NOT NULL,
    Topic nvarchar(200) NULL,
    SN nvarchar(50) NULL,
    Price decimal(18, 2) NOT NULL,
    Quantity decimal(18, 3) NOT NULL,
    TPrice decimal(18, 2) NOT NULL,
    RecieveDate_Farsi int NULL,
    TopicEnd nvarchar(200) NULL
)
GO

-- ---- 003_RenreNo touch order screen and payment (TouchView, SetPayBill, SMSOrder, ...) ----

-- The partner companies the payment dialog offers (SetPayBill: the 30 newest active ones).
CREATE TABLE companies (
    id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CompanyName nvarchar(200) NULL,
    activem bit NOT NULL DEFAULT 1
)
GO

-- The orders the order-ready text is sent for (SMSOrder): an order of a branch and its client, its
-- days (yyyyMMdd numbers) and its receipt status (Ix_Printed: 1 printed, 2 delivered).
CREATE TABLE OD_Orders (
    Or_ID int NOT NULL PRIMARY KEY,
    Cl_ID int NULL,
    Br_ID int NULL,
    Or_Status int NULL
)
GO

CREATE TABLE RCPT_Customers (
    Cl_ID int NOT NULL PRIMARY KEY,
    Cust_Phone1 nvarchar(20) NULL,
    Cust_FName nvarchar(100) NULL
)
GO

CREATE TABLE OD_Dates (
    Or_ID int NOT NULL,
    Date_Date int NOT NULL,
    Date_isOperated bit NULL
)
GO

CREATE TABLE OD_ReceiptStatus (
    Ix_Code int NOT NULL PRIMARY KEY,
    Ix_Printed int NULL
)
GO

-- ---- 003_RenreNo reports: the customers as the report lists them and names one by its
-- code (the name first), an order's customer (code and id) by the order's AutoNum, as the orders
-- grid looks it up ----
CREATE VIEW Members AS SELECT FullName, CustomerCode, CustomerCode AS Id FROM Customer
GO

CREATE VIEW OrderCustomer AS SELECT ID AS AutoNum, CustomerCode AS fascia_cliente_fatt, CustomerID AS fascia_cliente_consegna FROM Orders
GO

-- ---- 003_RenreNo warehousing and goods (MenuGoodSetting, MenuWarehousing): categories,
-- goods, ingredients and their types, recipes, layouts, the stores' kinds, scoops, packings, packages,
-- bespoke items, the stock movements and the store requests ----

-- The categories as the goods screen lists them (GoodTypeName; CStorage_Name, IGood_Type_ID and Pic
-- are the names and picture its category buttons read), and as the printer settings pick one (ID, LName).
CREATE TABLE GoodType (
    GoodTypeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    GoodTypeName nvarchar(100) NULL,
    ID AS GoodTypeID,
    LName AS GoodTypeName,
    barcode nvarchar(50) NULL,
    PrinterName nvarchar(100) NULL,
    GoodOrderNumber int NULL,
    JobsellPrint bit NULL,
    IsDiscount bit NULL,
    IsTypeofGood bit NULL,
    TakeAway bit NULL,
    GoodTypeImage varbinary(max) NULL,
    StatusID int NULL,
    Status int NOT NULL DEFAULT 1,
    SortNo int NOT NULL DEFAULT 0,
    GoodTypeIsPackage int NOT NULL DEFAULT 0,
    belongCo int NULL,
    LayOutID int NULL,
    CategoryID int NULL,
    PrinterID int NULL,
    KioskPrinterID int NULL,
    Color varbinary(4) NULL,
    Active bit NULL DEFAULT 1,
    Price decimal(18,2) NULL,
    IGood_Type_ID int NULL,
    CStorage_Name nvarchar(100) NULL,
    Pic varbinary(max) NULL
)
GO

-- The goods of the goods screen: prices with tax (Price_Co_Tax), on the menu (PriceMenu).
CREATE TABLE Good (
    GoodID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    GoodName nvarchar(200) NULL,
    Barcode nvarchar(50) NULL,
    Price_Co_Tax decimal(18,2) NULL,
    Tax decimal(18,2) NULL,
    PriceMenu decimal(18,2) NULL,
    Picture nvarchar(200) NULL,
    StatusID int NULL,
    Status int NOT NULL DEFAULT 1,
    GoodImage varbinary(max) NULL,
    IsPastProduct int NOT NULL DEFAULT 0,
    GoodTypeID int NULL,
    Count int NULL,
    GoodIsPackage int NOT NULL DEFAULT 0
)
GO

-- The goods and categories a POS card may sell.
CREATE TABLE GoodByPOS (GoodID int NOT NULL, CardID int NOT NULL)
GO
CREATE TABLE GoodTypeByPOS (GoodTypeID int NOT NULL, CardID int NOT NULL)
GO
CREATE TABLE IngredientByPOS (IngredientID int NOT NULL, CardID int NOT NULL)
GO

-- Ingredients (the price comes first: an ingredient's own price is the first column the recipe reads).
CREATE TABLE Ingredient (
    PricePerUnit decimal(18,2) NULL,
    IngredientID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    NAME nvarchar(200) NULL,
    CODE nvarchar(50) NULL,
    ParentTypeIngredientID int NULL,
    StoreID int NULL,
    BespokenID int NULL,
    Photo varbinary(max) NULL,
    Active bit NULL DEFAULT 1
)
GO

CREATE TABLE TypeIngredient (
    TypeIngredientID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TypeIngredientName nvarchar(100) NULL,
    ParentTypeIngredientID int NULL
)
GO

-- Recipe lines: the ingredient (BespokenID) and its quantity in a good.
CREATE TABLE GoodIngredient (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    GoodID int NULL,
    BespokenID int NULL,
    BespokenName nvarchar(200) NULL,
    Purchasingvalue decimal(18,2) NULL,
    UnitID int NULL,
    Quantity decimal(18,3) NULL
)
GO

-- The dishes (Food) and their ingredient lines (FoodDet) the recipe tab totals.
CREATE TABLE Food (
    FoodID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    FoodTypeID int NULL,
    FoodTypeName nvarchar(100) NULL,
    FoodName nvarchar(200) NULL,
    Name nvarchar(200) NULL,
    Price decimal(18,2) NULL,
    CompanyID int NULL
)
GO

CREATE TABLE FoodDet (
    FoodDetID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    FoodID int NULL,
    GoodID int NULL,
    BespokenID int NULL,
    BespokenName nvarchar(200) NULL,
    Purchasingvalue decimal(18,2) NULL,
    UnitID int NULL,
    Quantity decimal(18,3) NULL,
    UnitPrice decimal(18,2) NULL,
    FreeQuantity decimal(18,3) NULL,
    Fee int NULL
)
GO

CREATE TABLE AfterSalesService (FoodID int NOT NULL, FoodTypeID int NULL)
GO

-- The packages with their goods, numbers, prices and discounts (each a list separated by '|').
CREATE TABLE POSUser (
    UserID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name nvarchar(100) NULL,
    Price decimal(18,2) NULL,
    Foods nvarchar(max) NULL,
    Counts nvarchar(max) NULL,
    Prices nvarchar(max) NULL,
    OffPercents nvarchar(max) NULL,
    packageTypeID int NULL,
    PassWord nvarchar(50) NULL
)
GO

-- The program's printers: the Printer table of the store settings (above).

CREATE TABLE LayOut (LayOutLocalID int IDENTITY(1,1) NOT NULL PRIMARY KEY, LayOutName nvarchar(100) NULL)
GO
CREATE TABLE Category (CategoryID int IDENTITY(1,1) NOT NULL PRIMARY KEY, CategoryName nvarchar(100) NULL)
GO

-- The stores (of the invoices, above): StoreType 2 keeps goods, any other ingredients.
ALTER TABLE Stores ADD StoreType int NOT NULL DEFAULT 1, UserID int NULL, CheckMinimum int NULL, Active bit NOT NULL DEFAULT 1
GO

CREATE TABLE Scoop (ScoopID int IDENTITY(1,1) NOT NULL PRIMARY KEY, ScoopName nvarchar(100) NULL, Image varbinary(max) NULL, Active bit NULL, UserID int NULL, FruitImage varbinary(max) NULL)
GO
CREATE TABLE Packing (PackingID int IDENTITY(1,1) NOT NULL PRIMARY KEY, PackingName nvarchar(100) NULL, Image varbinary(max) NULL, Weight decimal(18,3) NULL, MinValue decimal(18,3) NULL, MaxValue decimal(18,3) NULL, Active bit NULL, UserID int NULL)
GO
CREATE TABLE Package (PackageID int IDENTITY(1,1) NOT NULL PRIMARY KEY, PackageName nvarchar(100) NULL, Price_Co_Tax decimal(18,2) NULL, Tax decimal(18,2) NULL, Discount decimal(18,2) NULL, Topping nvarchar(100) NULL, Service decimal(18,2) NULL, PriceMenu decimal(18,2) NULL, StatusID int NULL)
GO
CREATE TABLE Bespoken (BespokenID int IDENTITY(1,1) NOT NULL PRIMARY KEY, BespokenSize nvarchar(100) NULL, Price_Co_Tax decimal(18,2) NULL, Tax decimal(18,2) NULL, Discount decimal(18,2) NULL, Topping nvarchar(100) NULL, Service decimal(18,2) NULL, PriceMenu decimal(18,2) NULL)
GO

-- A name without its tone marks, as the lists search it: the names here are written without them.
CREATE FUNCTION dbo.unsignstring (@s nvarchar(max))
RETURNS nvarchar(max)
AS
BEGIN
    RETURN @s
END
GO

-- The recipe tab's lists: goods, bespoke items, ingredients (by IngredientCode and IngredientName, as its
-- pickers' search reads them), and the recipe lines (of a good, or all).
CREATE PROCEDURE SP_GET_GOOD
AS
    SELECT GoodID AS IngredientCode, GoodName AS IngredientName FROM Good WHERE IsPastProduct = 0
GO
CREATE PROCEDURE SP_GET_BESPOKEN_GOOD
AS
    SELECT BespokenID AS IngredientCode, BespokenSize AS IngredientName FROM Bespoken
GO
CREATE PROCEDURE SP_GET_INGREDIENT
AS
    SELECT IngredientID AS IngredientCode, NAME AS IngredientName, IngredientID AS BespokenID, NAME AS BespokenName, PricePerUnit AS Purchasingvalue FROM Ingredient
GO
CREATE PROCEDURE SP_GET_GOOD_INGREDIENT @GoodID int = 0, @a int = 0, @b int = 0, @c int = 0, @d int = 0
AS
    SELECT * FROM GoodIngredient WHERE @GoodID = 0 OR GoodID = @GoodID
GO

-- Stock: the stuffs and their units, the movements (quan in, or out when USED is 1, on moveDate) and
-- the stock of each stuff in each store that follows from them (q0: today's quantity).
CREATE TABLE unit (id int IDENTITY(1,1) NOT NULL PRIMARY KEY, name nvarchar(50) NULL)
GO
CREATE TABLE stuff (
    id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    name nvarchar(200) NULL,
    barcode nvarchar(50) NULL,
    mincode nvarchar(50) NULL,
    unitid int NULL,
    isactive bit NOT NULL DEFAULT 1,
    alarmvalue decimal(18,3) NOT NULL DEFAULT 0,
    snoption int NOT NULL DEFAULT 0
)
GO
CREATE TABLE Quexry_Total_Inventory (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ProductID int NOT NULL,
    StoreID int NOT NULL,
    USED bit NOT NULL DEFAULT 0,
    quan decimal(18,3) NOT NULL,
    moveDate int NULL,
    ShelfCode nvarchar(50) NULL
)
GO
CREATE VIEW stocked_quantity_with_shelfcode_and_mincode_with_min_quantity AS
    SELECT ProductID AS stuffid, StoreID AS storeid, SUM(CASE USED WHEN 1 THEN -quan ELSE quan END) AS q0, MAX(ShelfCode) AS shelfcode, NULL AS mincode, CAST(NULL AS decimal(18,3)) AS min_quantity
    FROM Quexry_Total_Inventory GROUP BY ProductID, StoreID
GO

-- The requests between stores: the request's head (the two stores, when and by whom) and its lines.
CREATE TABLE Warehousing_Relation (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Store_FromID int NULL,
    Store_ToID int NULL,
    Date_Relation int NULL,
    Time_Relation int NULL,
    UserID int NULL
)
GO
CREATE TABLE request_stuff (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PurchaseOrderID int NULL,
    FromStoreID int NULL,
    ToStoreID int NULL,
    IngredientID int NULL,
    Topic nvarchar(200) NULL,
    Quantity decimal(18,3) NULL,
    Register int NULL,
    ReceiveID int NULL
)
GO

-- What each store asks for (the requests tab lists a receiving store's lines by ID_toStore_Request).
CREATE TABLE Store_Request (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ID_toStore_Request int NULL,
    ID_Store int NULL,
    IngredientID int NULL,
    Topic nvarchar(200) NULL,
    Barcode nvarchar(50) NULL,
    UnitID int NULL,
    Price decimal(18,2) NULL,
    Quantity decimal(18,3) NULL
)
GO
-- ---- 003_RenreNo order module (A/OrderFunctions' AddToOrder and RefreshOrders,
-- the touch order screen's orders) ----

-- The touch order screen saves its orders in the reports' Orders table (ViewOrders): an order's ID,
-- store, branch and station, its table, saloon, serial, parent order and persons, whether its kitchen
-- tickets are printed and whether it is deleted, and its lines as AddToOrder makes them, one entry a
-- line in each (prices, codes, names, counts, remarks, goods added, extras, kitchen printers,
-- discounts, taxes).
ALTER TABLE Orders ADD OrderID uniqueidentifier NULL, StoreID int NOT NULL DEFAULT 1,
    BranchID int NOT NULL DEFAULT 1, StationID int NULL, TableID int NULL, SaloonID int NULL,
    Serial bigint NULL, ParentNo int NULL, Persons int NULL, Printed bit NOT NULL DEFAULT 0,
    IsDeleted bit NOT NULL DEFAULT 0, Prices nvarchar(max) NULL, Codes nvarchar(max) NULL,
    Names nvarchar(max) NULL, Counts nvarchar(max) NULL, Remarks nvarchar(max) NULL,
    SubItems nvarchar(max) NULL, Options nvarchar(max) NULL, Printers nvarchar(max) NULL,
    Discounts nvarchar(max) NULL, Taxes nvarchar(max) NULL
GO

-- ---- 003_RenreNo accounting, continued after the invoices' DetailAccounts: the detail
-- chart (AddDetailAccount, the menu's detail tree) keeps its code, topic, group (ParentID, one of
-- the eight first-level groups below), level, related record, active flag, specifications and
-- balance on the same rows; a detail account it adds is an invoice account as well (ID, Name;
-- Type 1 under the cash boxes, 3 under the banks, 2 otherwise) ----
ALTER TABLE DetailAccounts ADD DetailAccountID int NULL, Topic nvarchar(200) NULL, ParentID int NULL,
    LevelID int NULL, RelatedID int NULL, Active bit NOT NULL DEFAULT 1, Specifications int NULL, Balance bigint NULL
GO
-- The first-level groups (MenuAccounting.ParentDetailAccount), which no invoice lists (Type 0).
INSERT INTO DetailAccounts (ID, Name, Type, DetailAccountID, Topic, LevelID) VALUES
    (1, N'صندوق‌ها', 0, 1, N'صندوق‌ها', 1), (2, N'حساب‌های بانکی', 0, 2, N'حساب‌های بانکی', 1),
    (3, N'شرکت‌ها', 0, 3, N'شرکت‌ها', 1), (4, N'مشتریان', 0, 4, N'مشتریان', 1),
    (5, N'کارکنان', 0, 5, N'کارکنان', 1), (6, N'مراکز هزینه', 0, 6, N'مراکز هزینه', 1),
    (7, N'انبارها', 0, 7, N'انبارها', 1), (8, N'کالاها', 0, 8, N'کالاها', 1)
GO
-- Adds a detail account (its code, topic, level, group, ledger, related record, active,
-- specifications in this order) or, given @DetailAccount2ID (its code) and @DetailAccount1ID (its
-- level), edits it.
CREATE PROCEDURE SPAddDetailAccount
    @DetailAccountID int = NULL, @Topic nvarchar(200) = NULL, @LevelID int = NULL, @ParentID int = NULL,
    @LedgerID int = NULL, @RelatedID int = NULL, @Active bit = 1, @Specifications int = NULL,
    @DetailAccount1ID int = NULL, @DetailAccount2ID int = NULL
AS
    IF @DetailAccount2ID IS NOT NULL
        UPDATE DetailAccounts SET Topic = @Topic, Name = @Topic, LevelID = @DetailAccount1ID, ParentID = @ParentID,
            LedgerID = @LedgerID, RelatedID = @RelatedID, Active = @Active, Specifications = @Specifications
        WHERE DetailAccountID = @DetailAccount2ID
    ELSE
        INSERT INTO DetailAccounts (ID, Name, Type, DetailAccountID, Topic, LevelID, ParentID, LedgerID, RelatedID, Active, Specifications)
        VALUES (@DetailAccountID, @Topic, CASE @ParentID WHEN 1 THEN 1 WHEN 2 THEN 3 ELSE 2 END, @DetailAccountID, @Topic,
            @LevelID, @ParentID, @LedgerID, @RelatedID, @Active, @Specifications)
GO
-- The detail accounts as the chart reads them back (MenuAccounting.ReadDetailAccount): code, number,
-- type, related record, topic, group, active flag and level (as text; its first character is kept).
CREATE VIEW DetailAccountCodes AS
    SELECT DetailAccountID AS Code, ID AS Num, Type AS DataType, RelatedID AS RefID, Topic AS Name, ParentID AS MainCode,
        Active AS IsActive, CAST(LevelID AS nvarchar(10)) AS Level
    FROM DetailAccounts WHERE DetailAccountID IS NOT NULL
GO
