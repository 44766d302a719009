-- AC02SlsInv: the tables and functions the sales invoice program uses (T-SQL).
CREATE TABLE dbo.ACT_SlsInv (
    PostPer varchar(6) NOT NULL,
    InvoiceNo varchar(30) NOT NULL PRIMARY KEY,
    FPNo varchar(30) NOT NULL,
    InvoiceDate datetime NOT NULL,
    CustomerCode varchar(10) NOT NULL,
    CustomerName varchar(100) NULL,
    Address1 varchar(100) NULL,
    Address2 varchar(100) NULL,
    Address3 varchar(100) NULL,
    Address4 varchar(100) NULL,
    City varchar(50) NULL,
    Province varchar(50) NULL,
    PostalCode varchar(10) NULL,
    Country varchar(50) NULL,
    Telephone varchar(30) NULL,
    Fax varchar(30) NULL,
    Contact varchar(50) NULL,
    CurrencyCode varchar(3) NOT NULL,
    DueDate datetime NULL,
    TaxRate decimal(18,2) NULL,
    ExchangeRate decimal(18,2) NULL,
    TotalCase decimal(18,2) NOT NULL,
    TotalQty decimal(18,2) NOT NULL,
    TotalWeight decimal(18,2) NOT NULL,
    InvoiceAmount decimal(18,2) NOT NULL,
    Discount decimal(18,2) NOT NULL,
    DP decimal(18,2) NOT NULL,
    VAT decimal(18,2) NOT NULL,
    TotalAmount decimal(18,2) NOT NULL,
    Status char(1) NOT NULL,
    EntUserID varchar(20) NULL,
    EntTimestamp datetime NULL,
    ModUserID varchar(20) NULL,
    ModTimestamp datetime NULL,
    [Timestamp] rowversion
)
GO
CREATE TABLE dbo.ACT_SlsInv_Detail (
    InvoiceNo varchar(30) NOT NULL,
    InvSeqNo int NOT NULL,
    HandlingClassCode varchar(10) NULL,
    DCNo varchar(20) NULL,
    DCSeqNo int NULL,
    DONo varchar(20) NULL,
    DODate datetime NULL,
    CommercialFlag varchar(1) NULL,
    TaxCode varchar(10) NULL,
    FacilityCode varchar(10) NULL,
    CustPONo varchar(30) NULL,
    SONo varchar(20) NULL,
    CustomerCode varchar(10) NULL,
    CustomerSection varchar(10) NULL,
    SODate datetime NULL,
    LocationCode varchar(10) NULL,
    PlantCode varchar(10) NULL,
    CommodityCode varchar(10) NULL,
    SpecificationCode varchar(10) NULL,
    OrderSpec varchar(10) NULL,
    CoatingCode varchar(10) NULL,
    Oiling varchar(10) NULL,
    Thick decimal(18,3) NULL,
    Width decimal(18,2) NULL,
    Length1 decimal(18,2) NULL,
    Length2 decimal(18,2) NULL,
    ProductNo varchar(30) NULL,
    PartNo varchar(30) NULL,
    PartName varchar(100) NULL,
    Model varchar(50) NULL,
    UOM varchar(10) NULL,
    [Case] decimal(18,2) NULL,
    Qty decimal(18,2) NULL,
    Weight decimal(18,2) NULL,
    Price decimal(18,2) NULL,
    Amount decimal(18,2) NULL,
    Status char(1) NOT NULL,
    EntUserID varchar(20) NULL,
    EntTimestamp datetime NULL,
    ModUserID varchar(20) NULL,
    ModTimestamp datetime NULL,
    PRIMARY KEY (InvoiceNo, InvSeqNo)
)
GO
CREATE TABLE dbo.ACT_KWT_Detail (
    KWTNo varchar(20) NOT NULL,
    InvoiceNo varchar(30) NOT NULL,
    Status char(1) NOT NULL
)
GO
CREATE TABLE dbo.ACT_DC (
    DCNo varchar(20) NOT NULL PRIMARY KEY,
    DONo varchar(20) NULL,
    DODate datetime NULL,
    CustPONo varchar(30) NULL,
    CustomerCode varchar(10) NOT NULL,
    LocationCode varchar(10) NULL,
    PlantCode varchar(10) NULL,
    HandlingClassCode varchar(10) NOT NULL,
    NextProcess varchar(20) NULL,
    NextDocNo varchar(30) NULL,
    Status char(1) NOT NULL,
    EntUserID varchar(20) NULL,
    EntTimestamp datetime NULL,
    ModUserID varchar(20) NULL,
    ModTimestamp datetime NULL,
    [Timestamp] rowversion
)
GO
CREATE TABLE dbo.ACT_DC_Detail (
    DCNo varchar(20) NOT NULL,
    DCSeqNo int NOT NULL,
    CommercialFlag varchar(1) NULL,
    TaxCode varchar(10) NULL,
    FacilityCode varchar(10) NULL,
    SONo varchar(20) NULL,
    SODate datetime NULL,
    CommodityCode varchar(10) NULL,
    SpecificationCode varchar(10) NULL,
    OrderSpec varchar(10) NULL,
    CoatingCode varchar(10) NULL,
    Oiling varchar(10) NULL,
    Thick decimal(18,3) NULL,
    Width decimal(18,2) NULL,
    Length1 decimal(18,2) NULL,
    Length2 decimal(18,2) NULL,
    ProductNo varchar(30) NULL,
    PartNo varchar(30) NULL,
    PartName varchar(100) NULL,
    Model varchar(50) NULL,
    UOM varchar(10) NULL,
    [Case] decimal(18,2) NULL,
    Qty decimal(18,2) NULL,
    Weight decimal(18,2) NULL,
    CurrencyCode varchar(3) NOT NULL,
    Price decimal(18,2) NULL,
    Amount decimal(18,2) NULL,
    NextProcess varchar(20) NULL,
    Status char(1) NOT NULL,
    PRIMARY KEY (DCNo, DCSeqNo)
)
GO
CREATE TABLE dbo.DLV_DO (DONo varchar(20) NOT NULL PRIMARY KEY)
GO
CREATE TABLE dbo.DLV_DO_Detail (DONo varchar(20) NOT NULL, SOSeqNo int NOT NULL)
GO
CREATE TABLE dbo.SLS_Order (SONo varchar(20) NOT NULL PRIMARY KEY, SODate datetime NULL)
GO
CREATE TABLE dbo.SLS_Scrap (SONo varchar(20) NOT NULL, CurrencyCode varchar(3) NULL)
GO
CREATE TABLE dbo.SLS_Scrap_Detail (SONo varchar(20) NOT NULL, SOSeqNo int NOT NULL, UOM varchar(10) NULL)
GO
CREATE TABLE dbo.MST_Currency (
    CurrencyCode varchar(3) NOT NULL PRIMARY KEY,
    CurrencyName varchar(50) NOT NULL,
    DecimalPointPrice int NOT NULL,
    DecimalPointAmount int NOT NULL,
    Status char(1) NOT NULL
)
GO
CREATE TABLE dbo.MST_Customer (
    CustomerCode varchar(10) NOT NULL PRIMARY KEY,
    CustomerName varchar(100) NOT NULL,
    CustomerSection varchar(10) NULL,
    Address1 varchar(100) NULL,
    Address2 varchar(100) NULL,
    Address3 varchar(100) NULL,
    Address4 varchar(100) NULL,
    City varchar(50) NULL,
    Province varchar(50) NULL,
    PostalCode varchar(10) NULL,
    Country varchar(50) NULL,
    Telephone varchar(30) NULL,
    Fax varchar(30) NULL,
    IncludeTaxFlag char(1) NULL,
    CurrencyCode varchar(3) NULL,
    Contact varchar(50) NULL,
    SettleTermCode varchar(10) NULL,
    Status char(1) NOT NULL
)
GO
CREATE TABLE dbo.MST_Settlement_Condition (SettleTermCode varchar(10) NOT NULL PRIMARY KEY, Term int NULL, Status char(1) NOT NULL)
GO
CREATE TABLE dbo.MST_Exchange_Rate (
    CurrencyCode varchar(3) NOT NULL,
    StartDate datetime NOT NULL,
    ExchangeRate decimal(18,2) NULL,
    TaxRate decimal(18,2) NULL
)
GO
CREATE TABLE dbo.MST_FP_Sequence (Prefix varchar(20) NOT NULL, LastNo int NOT NULL, EffDate datetime NOT NULL, Status char(1) NOT NULL)
GO
CREATE TABLE dbo.MST_Lookup_Detail (
    TableID varchar(30) NOT NULL,
    Code varchar(20) NOT NULL,
    Name varchar(100) NULL,
    Dummy1 varchar(100) NULL,
    Dummy2 varchar(100) NULL,
    Status char(1) NOT NULL
)
GO
CREATE TABLE dbo.MST_USCProfile_Detail (EffectiveDate datetime NOT NULL, BaseCurr varchar(3) NOT NULL)
GO
CREATE TABLE dbo.MST_Location (LocationCode varchar(10) NOT NULL PRIMARY KEY, LocationName varchar(50) NOT NULL, Status char(1) NOT NULL)
GO
CREATE TABLE dbo.MST_Plant (PlantCode varchar(10) NOT NULL PRIMARY KEY, PlantName varchar(50) NOT NULL, LocationCode varchar(10) NOT NULL, Status char(1) NOT NULL)
GO
CREATE TABLE dbo.MST_Handling_Class (HandlingClassCode varchar(10) NOT NULL PRIMARY KEY, HandlingClassName varchar(50) NOT NULL, Status char(1) NOT NULL)
GO
CREATE TABLE dbo.MST_Commodity (CommodityCode varchar(10) NOT NULL PRIMARY KEY, CommodityName varchar(50) NOT NULL)
GO
CREATE TABLE dbo.MST_Specification (SpecificationCode varchar(10) NOT NULL PRIMARY KEY, SpecificationName varchar(50) NOT NULL)
GO
CREATE TABLE dbo.MST_Coating (CoatingCode varchar(10) NOT NULL PRIMARY KEY, CoatingName varchar(50) NOT NULL)
GO
CREATE TABLE dbo.MST_User (UserID varchar(20) NOT NULL PRIMARY KEY, UserName varchar(50) NOT NULL)
GO
-- The posting periods of each program; only an open one (OpenFlag 'Y') takes new dates.
CREATE TABLE dbo.SYS_Period (ProgramID varchar(30) NOT NULL, Period varchar(6) NOT NULL, OpenFlag char(1) NOT NULL)
GO
-- Postings are frozen while a row has FreezeFlag 'Y'.
CREATE TABLE dbo.SYS_Freeze (FreezeFlag char(1) NOT NULL)
GO
CREATE TABLE dbo.SYS_Message (
    MessageCode varchar(10) NOT NULL,
    MessageCode2 varchar(30) NOT NULL PRIMARY KEY,
    Description varchar(200) NOT NULL,
    MessageType varchar(20) NOT NULL
)
GO
CREATE TABLE dbo.SYS_LogUser_Detail (UserID varchar(20) NOT NULL, ProgramID varchar(30) NOT NULL, LoginTimestamp datetime NULL, ExitTimestamp datetime NULL)
GO
CREATE FUNCTION dbo.FUnfreeze() RETURNS varchar(1) AS
BEGIN
    RETURN (SELECT CASE WHEN COUNT(*) = 0 THEN 'Y' ELSE 'N' END FROM dbo.SYS_Freeze WHERE FreezeFlag = 'Y')
END
GO
CREATE FUNCTION dbo.fsecuredate(@ProgramID varchar(30), @Date varchar(10)) RETURNS varchar(1) AS
BEGIN
    RETURN (SELECT CASE WHEN COUNT(*) > 0 THEN 'N' ELSE 'Y' END FROM dbo.SYS_Period
        WHERE ProgramID = @ProgramID AND OpenFlag = 'N'
        AND Period = CAST(YEAR(CAST(@Date AS datetime)) * 100 + MONTH(CAST(@Date AS datetime)) AS varchar(6)))
END
GO
INSERT INTO dbo.SYS_Message (MessageCode, MessageCode2, Description, MessageType) VALUES
('W001', 'MANDATORY', 'XX must be filled.', 'WARNING'),
('W002', 'NOTEXIST', 'XX does not exist.', 'WARNING'),
('W003', 'LESSTHAN', 'XX must not be less than YY', 'WARNING'),
('W004', 'EXISTS', 'XX already exists.', 'WARNING'),
('W005', 'INVALIDDATE', 'XX is not a valid date.', 'WARNING'),
('W006', 'SECUREDATE', 'The date lies in a closed period.', 'WARNING'),
('W007', 'NUMERIC', 'Please enter a number.', 'WARNING'),
('W008', 'FREEZE', 'Postings are frozen.', 'WARNING'),
('I001', 'NOTFOUND', 'Data not found.', 'INFORMATION'),
('W009', 'NORECORD', 'No record is selected.', 'WARNING'),
('W010', 'NODATASELECTED', 'No data is selected.', 'WARNING'),
('I002', 'ADDED', 'Data has been added.', 'INFORMATION'),
('I003', 'UPDATED', 'Data has been updated.', 'INFORMATION'),
('I004', 'DELETED', 'Data has been deleted.', 'INFORMATION'),
('W011', 'MULTIUSER', 'Data was changed by another user; please load it again.', 'WARNING'),
('W012', 'CANCELEDIT', 'Please save or cancel the entry first.', 'WARNING'),
('W013', 'ALREADYNEXT', 'XX cannot be changed, it already YY', 'WARNING'),
('W014', 'ALREADYNEXTDETAIL', 'This line cannot be removed: XX already YY', 'WARNING'),
('Q001', 'YESNODEL', 'Are you sure you want to delete this data?', 'QUESTION'),
('W015', 'COMMONMSG', 'XX, YY', 'WARNING')
GO
