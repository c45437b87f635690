-- Database schema of AC01DlvCharge (T-SQL): the tables and columns that the program reads and
-- writes, the functions dbo.FUnfreeze and dbo.fsecuredate, and the messages it shows.

CREATE TABLE dbo.SYS_Message (
    MessageCode2 NVARCHAR(20) NOT NULL PRIMARY KEY,
    MessageCode NVARCHAR(20) NOT NULL,
    Description NVARCHAR(500) NOT NULL,
    MessageType NVARCHAR(20) NOT NULL
);
CREATE TABLE dbo.SYS_User (
    UserID NVARCHAR(20) NOT NULL PRIMARY KEY,
    FullName NVARCHAR(100) NOT NULL
);
CREATE TABLE dbo.SYS_LogUser_Detail (
    UserID NVARCHAR(20) NOT NULL,
    ProgramID NVARCHAR(50) NOT NULL,
    EntryTimestamp DATETIME NOT NULL,
    ExitTimestamp DATETIME NULL,
    CONSTRAINT PK_SYS_LogUser_Detail PRIMARY KEY (UserID, ProgramID)
);
CREATE TABLE dbo.SYS_Setting (
    SettingCode NVARCHAR(20) NOT NULL PRIMARY KEY,
    SettingValue NVARCHAR(50) NOT NULL
);
CREATE TABLE dbo.MST_PostingPeriod (
    ProgramID NVARCHAR(50) NOT NULL,
    PostPer NVARCHAR(6) NOT NULL,
    Status CHAR(1) NOT NULL,
    CONSTRAINT PK_MST_PostingPeriod PRIMARY KEY (ProgramID, PostPer)
);
CREATE TABLE dbo.MST_USCProfile_Detail (
    EffectiveDate DATETIME NOT NULL PRIMARY KEY,
    BaseCurr NVARCHAR(3) NOT NULL
);
CREATE TABLE dbo.MST_Currency (
    CurrencyCode NVARCHAR(3) NOT NULL PRIMARY KEY,
    CurrencyName NVARCHAR(50) NOT NULL,
    DecimalPointPrice INT NOT NULL,
    DecimalPointAmount INT NOT NULL,
    Status CHAR(1) NOT NULL
);
CREATE TABLE dbo.MST_Customer (
    CustomerCode NVARCHAR(12) NOT NULL PRIMARY KEY,
    CustomerName NVARCHAR(100) NOT NULL,
    Status CHAR(1) NOT NULL
);
CREATE TABLE dbo.MST_HandlingClass (
    HandlingClassCode NVARCHAR(1) NOT NULL PRIMARY KEY,
    HandlingClassName NVARCHAR(50) NOT NULL,
    Status CHAR(1) NOT NULL
);
CREATE TABLE dbo.MST_UOM (
    UOM NVARCHAR(10) NOT NULL PRIMARY KEY,
    UOMName NVARCHAR(50) NOT NULL,
    Status CHAR(1) NOT NULL
);
CREATE TABLE dbo.MST_Tax (TaxCode NVARCHAR(10) NOT NULL PRIMARY KEY, TaxName NVARCHAR(50) NOT NULL);
CREATE TABLE dbo.MST_Facility (FacilityCode NVARCHAR(10) NOT NULL PRIMARY KEY, FacilityName NVARCHAR(50) NOT NULL);
CREATE TABLE dbo.MST_Location (LocationCode NVARCHAR(10) NOT NULL PRIMARY KEY, LocationName NVARCHAR(50) NOT NULL);
CREATE TABLE dbo.MST_Plant (PlantCode NVARCHAR(10) NOT NULL PRIMARY KEY, PlantName NVARCHAR(50) NOT NULL);
CREATE TABLE dbo.MST_Commodity (CommodityCode NVARCHAR(10) NOT NULL PRIMARY KEY, CommodityName NVARCHAR(50) NOT NULL);
CREATE TABLE dbo.MST_Specification (SpecificationCode NVARCHAR(20) NOT NULL PRIMARY KEY, SpecificationName NVARCHAR(50) NOT NULL);
CREATE TABLE dbo.MST_Coating (CoatingCode NVARCHAR(10) NOT NULL PRIMARY KEY, CoatingName NVARCHAR(50) NOT NULL);
CREATE TABLE dbo.MST_CustSpec (CustSpecCode NVARCHAR(20) NOT NULL PRIMARY KEY, CustSpecName NVARCHAR(50) NOT NULL);

-- Sales orders, delivery orders and their lines, which delivery charges are priced from.
CREATE TABLE dbo.ACT_SO (
    SONo NVARCHAR(10) NOT NULL PRIMARY KEY,
    CommercialFlag CHAR(1) NOT NULL
);
CREATE TABLE dbo.ACT_DO (
    DONo NVARCHAR(10) NOT NULL PRIMARY KEY,
    DODate DATETIME NOT NULL,
    CustomerCode NVARCHAR(12) NOT NULL,
    HandlingClassCode NVARCHAR(1) NOT NULL,
    CustomerSection NVARCHAR(20) NULL,
    CustPONo NVARCHAR(50) NULL,
    LocationCode NVARCHAR(10) NOT NULL,
    PlantCode NVARCHAR(10) NOT NULL
);
CREATE TABLE dbo.ACT_DO_Detail (
    DONo NVARCHAR(10) NOT NULL,
    DOSeqNo INT NOT NULL,
    SONo NVARCHAR(10) NOT NULL,
    TaxCode NVARCHAR(10) NULL,
    FacilityCode NVARCHAR(10) NULL,
    ProductNo NVARCHAR(20) NULL,
    PartNo NVARCHAR(30) NOT NULL,
    PartName NVARCHAR(100) NOT NULL,
    Model NVARCHAR(30) NULL,
    CommodityCode NVARCHAR(10) NULL,
    SpecificationCode NVARCHAR(20) NULL,
    CustSpecCode NVARCHAR(20) NULL,
    CoatingCode NVARCHAR(10) NULL,
    Oiling NVARCHAR(10) NULL,
    Thick DECIMAL(18, 3) NULL,
    Width DECIMAL(18, 3) NULL,
    Length1 DECIMAL(18, 3) NULL,
    Length2 DECIMAL(18, 3) NULL,
    UOM NVARCHAR(10) NULL,
    [Case] DECIMAL(18, 2) NOT NULL,
    Qty DECIMAL(18, 2) NOT NULL,
    Weight DECIMAL(18, 3) NOT NULL,
    CurrencyCode NVARCHAR(3) NULL,
    Price DECIMAL(18, 4) NULL,
    Amount DECIMAL(18, 4) NULL,
    CONSTRAINT PK_ACT_DO_Detail PRIMARY KEY (DONo, DOSeqNo)
);

-- Delivery charges. A deleted charge is voided: Status 'N'.
CREATE TABLE dbo.ACT_DC (
    DCNo NVARCHAR(11) NOT NULL PRIMARY KEY,
    PostPer NVARCHAR(6) NOT NULL,
    DCDate DATETIME NOT NULL,
    DONo NVARCHAR(10) NOT NULL,
    DODate DATETIME NOT NULL,
    HandlingClassCode NVARCHAR(1) NOT NULL,
    CustomerCode NVARCHAR(12) NOT NULL,
    CustomerSection NVARCHAR(20) NULL,
    CustPONo NVARCHAR(50) NULL,
    LocationCode NVARCHAR(10) NOT NULL,
    PlantCode NVARCHAR(10) NOT NULL,
    Status CHAR(1) NOT NULL,
    ProgramID NVARCHAR(50) NOT NULL,
    EntUserID NVARCHAR(20) NOT NULL,
    EntTimestamp DATETIME NOT NULL,
    ModUserID NVARCHAR(20) NULL,
    ModTimestamp DATETIME NULL,
    [Timestamp] ROWVERSION
);
CREATE TABLE dbo.ACT_DC_Detail (
    DCNo NVARCHAR(11) NOT NULL,
    DCSeqNo INT NOT NULL,
    SONo NVARCHAR(10) NOT NULL,
    CommercialFlag CHAR(1) NULL,
    TaxCode NVARCHAR(10) NULL,
    FacilityCode NVARCHAR(10) NULL,
    ProductNo NVARCHAR(20) NULL,
    PartNo NVARCHAR(30) NOT NULL,
    PartName NVARCHAR(100) NOT NULL,
    Model NVARCHAR(30) NULL,
    CommodityCode NVARCHAR(10) NULL,
    SpecificationCode NVARCHAR(20) NULL,
    CustSpecCode NVARCHAR(20) NULL,
    CoatingCode NVARCHAR(10) NULL,
    Oiling NVARCHAR(10) NULL,
    Thick DECIMAL(18, 3) NULL,
    Width DECIMAL(18, 3) NULL,
    Length1 DECIMAL(18, 3) NULL,
    Length2 DECIMAL(18, 3) NULL,
    [Case] DECIMAL(18, 2) NULL,
    Qty DECIMAL(18, 2) NULL,
    Weight DECIMAL(18, 3) NULL,
    UOM NVARCHAR(10) NULL,
    CurrencyCode NVARCHAR(3) NULL,
    Price DECIMAL(18, 4) NULL,
    Amount DECIMAL(18, 4) NULL,
    Status CHAR(1) NOT NULL,
    ProgramID NVARCHAR(50) NOT NULL,
    EntUserID NVARCHAR(20) NOT NULL,
    EntTimestamp DATETIME NOT NULL,
    ModUserID NVARCHAR(20) NULL,
    ModTimestamp DATETIME NULL,
    CONSTRAINT PK_ACT_DC_Detail PRIMARY KEY (DCNo, DCSeqNo)
);
-- Sales invoice lines; a charge line on one with Status 'Y' has gone on to invoicing.
CREATE TABLE dbo.ACT_SlsInv_Detail (
    SlsInvNo NVARCHAR(11) NOT NULL,
    SlsInvSeqNo INT NOT NULL,
    DCNo NVARCHAR(11) NOT NULL,
    DCSeqNo INT NOT NULL,
    Status CHAR(1) NOT NULL,
    CONSTRAINT PK_ACT_SlsInv_Detail PRIMARY KEY (SlsInvNo, SlsInvSeqNo)
);
GO

-- 'Y' while entry is open (setting UNFREEZE).
CREATE FUNCTION dbo.FUnfreeze()
RETURNS CHAR(1)
AS
BEGIN
    RETURN (SELECT SettingValue FROM dbo.SYS_Setting WHERE SettingCode = 'UNFREEZE')
END
GO

-- 'Y' when the yyyy/MM/dd date lies in an open posting period (yyyyMM) of the program.
CREATE FUNCTION dbo.fsecuredate(@ProgramID NVARCHAR(50), @Date NVARCHAR(10))
RETURNS CHAR(1)
AS
BEGIN
    RETURN (SELECT CASE WHEN EXISTS (SELECT 1 FROM dbo.MST_PostingPeriod WHERE ProgramID = @ProgramID AND PostPer = SUBSTRING(REPLACE(@Date, '/', ''), 1, 6) AND Status = 'Y') THEN 'Y' ELSE 'N' END)
END
GO

-- XX takes the first value a message is shown with; a closing YY takes the second.
INSERT INTO dbo.SYS_Message (MessageCode2, MessageCode, Description, MessageType) VALUES
    ('NOTEXIST', 'W001', 'XX does not exist.YY', 'WARNING'),
    ('MANDATORY', 'W002', 'XX must be filled in.YY', 'WARNING'),
    ('INVALIDDATE', 'W003', 'XX is not a valid date (dd/MM/yyyy).YY', 'WARNING'),
    ('SECUREDATE', 'W004', 'The date is outside the open posting periods.YY', 'WARNING'),
    ('NUMERIC', 'W005', 'Please enter a number.YY', 'WARNING'),
    ('NOTFOUND', 'I001', 'No data found.YY', 'INFORMATION'),
    ('COMMONMSG', 'W006', 'XX YY', 'WARNING'),
    ('ALREADYNEXT', 'W007', 'XX already YY', 'WARNING'),
    ('ALREADYNEXTDETAIL', 'W008', 'This XX line already YY', 'WARNING'),
    ('NODATASELECTED', 'W009', 'No data selected.YY', 'WARNING'),
    ('FREEZE', 'E001', 'Data entry is frozen.YY', 'ERROR'),
    ('NORECORD', 'W010', 'No record to process.YY', 'WARNING'),
    ('YESNODEL', 'Q001', 'Do you want to XX this data?YY', 'QUESTION'),
    ('DELETED', 'I002', 'Data has been deleted.YY', 'INFORMATION'),
    ('MULTIUSER', 'E002', 'The data has been changed by another user. Please reload it.YY', 'ERROR'),
    ('ADDED', 'I003', 'Data has been added.YY', 'INFORMATION'),
    ('UPDATED', 'I004', 'Data has been updated.YY', 'INFORMATION'),
    ('CANCELEDIT', 'W011', 'Please save or cancel the entry first.YY', 'WARNING');
GO
