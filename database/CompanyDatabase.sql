-- The company database: the tables and columns that 001_MessagingApp and 004_EWayBillERP read.

CREATE TABLE tblledger (
    LName nvarchar(100),
    MobileNo varchar(20),
    GroupName nvarchar(50),
    CurrentBalance decimal(18, 2)
);

CREATE TABLE tblCompanyMaster (
    kgst varchar(15),
    CompanyName nvarchar(100),
    Address nvarchar(200),
    City nvarchar(50),
    PostalCode varchar(10),
    StateOrProvince nvarchar(50)
);

CREATE TABLE tblEwayBill (
    ewayBillID int,
    EwayBillNo varchar(20),
    InvID int,
    VchtypeID int,
    supplyType varchar(1),
    subSupplyType int,
    subSypplyDesc nvarchar(100),
    docType varchar(3),
    docNo varchar(20),
    docDate datetime,
    fromGstin varchar(15),
    LegalNameofconsignor nvarchar(100),
    fromAddr1 nvarchar(100),
    fromAddr2 nvarchar(100),
    fromPlace nvarchar(50),
    fromPincode int,
    fromStateCode int,
    actFromStateCode int,
    toGstin varchar(15),
    toTrdname nvarchar(100),
    toAddr1 nvarchar(100),
    toAddr2 nvarchar(100),
    Placeofconsignee nvarchar(50),
    Pincodeoftheconsignee int,
    toStateCode int,
    actToStateCode int,
    transMode int,
    vehicleType varchar(1),
    transDistance int,
    transporterId varchar(15),
    transporterName nvarchar(100),
    transDocNo varchar(20),
    transDocDate varchar(10),
    vehicleNo varchar(20),
    SubSupplyTypeText nvarchar(50),
    SupplyTypeText nvarchar(50)
);

CREATE TABLE tblSales (
    InvId int,
    InvNo varchar(20),
    VchTypeID int,
    VchType varchar(20),
    BillType varchar(20),
    InvDate datetime,
    PartyAddress nvarchar(200),
    PartyGSTIN varchar(15),
    party nvarchar(100),
    RoundOff decimal(18, 2),
    StateId int,
    NetAmount decimal(18, 2),
    CGSTTotal decimal(18, 2),
    SGSTTotal decimal(18, 2),
    IGSTTotal decimal(18, 2),
    CessOnTax decimal(18, 2),
    Cess decimal(18, 2),
    OtherExpense decimal(18, 2),
    BillAmt decimal(18, 2)
);

CREATE TABLE tblsalesItem (
    InvID int,
    SlNo int,
    ItemId int,
    Qty int,
    ITaxableAmount decimal(18, 2),
    SGSTTaxPer decimal(5, 2),
    CGSTTaxPer decimal(5, 2),
    IGSTTaxPer decimal(5, 2),
    ICessOnTax decimal(5, 2)
);

CREATE TABLE tblItemMaster (
    ItemID int,
    ItemName nvarchar(100),
    HSNID varchar(10),
    Unit varchar(10)
);
