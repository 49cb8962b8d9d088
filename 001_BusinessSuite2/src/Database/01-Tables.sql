-- Eagle2 database: tables (SQL Server T-SQL; batches end with GO).
-- Every ID is assigned by the program (SELECT max(ID) + 1) or by the stored procedures, so no IDENTITY.
-- Defaults give flags, numbers and texts a value where an INSERT leaves a column out (readers cast them).

CREATE TABLE AccessLevel (
    AccessID int NULL DEFAULT 0,
    Privilege nvarchar(255) NULL DEFAULT N'',
    UserLevel nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Account (
    AccountID int NOT NULL PRIMARY KEY,
    AccountCode nvarchar(255) NULL DEFAULT N'',
    AccountName nvarchar(255) NULL DEFAULT N'',
    AccountNo nvarchar(255) NULL DEFAULT N'',
    AccountNote nvarchar(max) NULL DEFAULT N'',
    AccountTypeID int NULL DEFAULT 0,
    ChequeBook bit NULL DEFAULT 0,
    CompanyID int NULL DEFAULT 0,
    CurrencyID int NULL DEFAULT 0,
    DisconAccount bit NULL DEFAULT 0,
    DocumentID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    Repay nvarchar(255) NULL DEFAULT N'',
    RepayNote nvarchar(max) NULL DEFAULT N'',
    ReportID int NULL DEFAULT 0
)
GO

CREATE TABLE AccountType (
    AccountTypeID int NOT NULL PRIMARY KEY,
    AccountTypeName nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE AutoNumber (
    NumberID int NOT NULL PRIMARY KEY,
    DigitLength int NULL DEFAULT 0,
    FirstNo nvarchar(255) NULL DEFAULT N'',
    NumberName nvarchar(255) NULL DEFAULT N'',
    OrganizationID int NULL DEFAULT 0,
    PrefixLength int NULL DEFAULT 0
)
GO

CREATE TABLE Bank (
    BankID int NOT NULL PRIMARY KEY,
    BankNote nvarchar(max) NULL DEFAULT N'',
    CompanyID int NULL DEFAULT 0,
    DisconBank bit NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0
)
GO

CREATE TABLE Category (
    CategoryID int NOT NULL PRIMARY KEY,
    CategoryIcon nvarchar(255) NULL DEFAULT N'',
    CategoryName nvarchar(255) NULL DEFAULT N'',
    CategoryNote nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE City (
    CityID int NOT NULL PRIMARY KEY,
    CityName nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Communication (
    CommunicationID int NOT NULL PRIMARY KEY,
    AddressFormat int NULL DEFAULT 0,
    CityID int NULL DEFAULT 0,
    CountryID int NULL DEFAULT 0,
    Email nvarchar(255) NULL DEFAULT N'',
    FaxNo nvarchar(255) NULL DEFAULT N'',
    HandPhone nvarchar(255) NULL DEFAULT N'',
    MailAddress nvarchar(max) NULL DEFAULT N'',
    PhoneNo nvarchar(255) NULL DEFAULT N'',
    Place nvarchar(max) NULL DEFAULT N'',
    PostalCode nvarchar(255) NULL DEFAULT N'',
    StateID int NULL DEFAULT 0,
    WebSite nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Company (
    CompanyID int NOT NULL PRIMARY KEY,
    CommunicationID int NULL DEFAULT 0,
    CompanyBranch nvarchar(255) NULL DEFAULT N'',
    CompanyCode nvarchar(255) NULL DEFAULT N'',
    CompanyName nvarchar(255) NULL DEFAULT N'',
    CompanyNote nvarchar(max) NULL DEFAULT N'',
    DisconCompany bit NULL DEFAULT 0,
    FieldID int NULL DEFAULT 0,
    RegistrationNo nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Country (
    CountryID int NOT NULL PRIMARY KEY,
    CountryName nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Currency (
    CurrencyID int NOT NULL PRIMARY KEY,
    CountryID int NULL DEFAULT 0,
    CurrencyName nvarchar(255) NULL DEFAULT N'',
    SmallerUnit nvarchar(255) NULL DEFAULT N'',
    Symbol nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Customer (
    CustomerID int NOT NULL PRIMARY KEY,
    CompanyID int NULL DEFAULT 0,
    CurrencyID int NULL DEFAULT 0,
    CustomerNote nvarchar(max) NULL DEFAULT N'',
    DisconCustomer bit NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    PaymentID int NULL DEFAULT 0
)
GO

CREATE TABLE CustomerInvoice (
    InvoiceID int NOT NULL PRIMARY KEY,
    DeliveryID int NULL DEFAULT 0,
    InvoiceDiscountSum decimal(18,4) NULL DEFAULT 0,
    InvoiceInstID int NULL DEFAULT 0,
    InvoiceNote nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE CustomerInvoiceInstruction (
    InvoiceInstID int NOT NULL PRIMARY KEY,
    CollectionDate datetime NULL,
    CollectionDone bit NULL DEFAULT 0,
    CustomerID int NULL DEFAULT 0,
    EmployeeID int NULL DEFAULT 0,
    InvoiceAddress nvarchar(max) NULL DEFAULT N'',
    InvoiceAttention nvarchar(255) NULL DEFAULT N'',
    InvoiceDate datetime NULL,
    InvoiceInstAmount decimal(18,4) NULL DEFAULT 0,
    InvoiceInstPrint bit NULL DEFAULT 0,
    InvoiceInstReceived decimal(18,4) NULL DEFAULT 0,
    InvoiceNo nvarchar(255) NULL DEFAULT N'',
    InvoicePerID int NULL DEFAULT 0,
    InvoiceRemark nvarchar(max) NULL DEFAULT N'',
    InvoiceTo nvarchar(255) NULL DEFAULT N'',
    OrganizationID int NULL DEFAULT 0,
    PaymentID int NULL DEFAULT 0
)
GO

CREATE TABLE CustomerOrder (
    OrderID int NOT NULL PRIMARY KEY,
    ClearQuantity decimal(18,4) NULL DEFAULT 0,
    Forecast bit NULL DEFAULT 0,
    OrderCharge decimal(18,4) NULL DEFAULT 0,
    OrderClear bit NULL DEFAULT 0,
    OrderETA datetime NULL,
    OrderFee decimal(18,4) NULL DEFAULT 0,
    OrderInstID int NULL DEFAULT 0,
    OrderNote nvarchar(max) NULL DEFAULT N'',
    OrderPrice decimal(18,4) NULL DEFAULT 0,
    OrderQuantity decimal(18,4) NULL DEFAULT 0,
    PriceID int NULL DEFAULT 0
)
GO

CREATE TABLE CustomerOrderInstruction (
    OrderInstID int NOT NULL PRIMARY KEY,
    CustomerID int NULL DEFAULT 0,
    DeliveryAddress nvarchar(max) NULL DEFAULT N'',
    DeliveryAttention nvarchar(255) NULL DEFAULT N'',
    DeliveryCusID int NULL DEFAULT 0,
    DeliveryPerID int NULL DEFAULT 0,
    DeliveryTo nvarchar(255) NULL DEFAULT N'',
    EmployeeID int NULL DEFAULT 0,
    InvoiceAddress nvarchar(max) NULL DEFAULT N'',
    InvoiceAfterInstClear bit NULL DEFAULT 0,
    InvoiceAttention nvarchar(255) NULL DEFAULT N'',
    InvoiceCusID int NULL DEFAULT 0,
    InvoicePerID int NULL DEFAULT 0,
    InvoiceTo nvarchar(255) NULL DEFAULT N'',
    OrderAttention nvarchar(255) NULL DEFAULT N'',
    OrderDate datetime NULL,
    OrderDiscount decimal(18,4) NULL DEFAULT 0,
    OrderInstAmount decimal(18,4) NULL DEFAULT 0,
    OrderInstClear bit NULL DEFAULT 0,
    OrderInstDeposit decimal(18,4) NULL DEFAULT 0,
    OrderInstPrint bit NULL DEFAULT 0,
    OrderNo nvarchar(255) NULL DEFAULT N'',
    OrderPerID int NULL DEFAULT 0,
    OrderRemark nvarchar(max) NULL DEFAULT N'',
    OrderSurcharge decimal(18,4) NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    PaymentID int NULL DEFAULT 0,
    ShipID int NULL DEFAULT 0
)
GO

CREATE TABLE CustomerPage (
    CustomerID int NULL DEFAULT 0
)
GO

CREATE TABLE DBVersion (
    Build int NULL DEFAULT 0,
    InstallDate datetime NULL,
    Major int NULL DEFAULT 0,
    Minor int NULL DEFAULT 0
)
GO

CREATE TABLE DeliveryOrder (
    DeliveryID int NOT NULL PRIMARY KEY,
    DeliveryInstID int NULL DEFAULT 0,
    DeliveryNote nvarchar(max) NULL DEFAULT N'',
    DeliveryQuantity decimal(18,4) NULL DEFAULT 0,
    InvoiceDone bit NULL DEFAULT 0,
    OrderID int NULL DEFAULT 0,
    ShipFromStock bit NULL DEFAULT 0,
    ToCredit bit NULL DEFAULT 0,
    VarianceClear bit NULL DEFAULT 0,
    VarianceInstID int NULL DEFAULT 0
)
GO

CREATE TABLE DeliveryOrderInstruction (
    DeliveryInstID int NOT NULL PRIMARY KEY,
    CustomerID int NULL DEFAULT 0,
    DeliveryAddress nvarchar(max) NULL DEFAULT N'',
    DeliveryAttention nvarchar(255) NULL DEFAULT N'',
    DeliveryDate datetime NULL,
    DeliveryInstPrint bit NULL DEFAULT 0,
    DeliveryNo nvarchar(255) NULL DEFAULT N'',
    DeliveryPerID int NULL DEFAULT 0,
    DeliveryRemark nvarchar(max) NULL DEFAULT N'',
    DeliveryTo nvarchar(255) NULL DEFAULT N'',
    EmployeeID int NULL DEFAULT 0,
    InstInvoiceDone bit NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    ShipID int NULL DEFAULT 0
)
GO

CREATE TABLE DeliveryVarianceInstruction (
    VarianceInstID int NOT NULL PRIMARY KEY,
    CustomerID int NULL DEFAULT 0,
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    VarianceInstClear bit NULL DEFAULT 0,
    VariancePerID int NULL DEFAULT 0,
    VarianceNo nvarchar(255) NULL DEFAULT N'',
    VarianceDate datetime NULL,
    VarianceAttention nvarchar(255) NULL DEFAULT N'',
    VarianceRemark nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE Department (
    DepartmentID int NOT NULL PRIMARY KEY,
    DepartmentIcon nvarchar(255) NULL DEFAULT N'',
    DepartmentName nvarchar(255) NULL DEFAULT N'',
    DepartmentNote nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE Device (
    DeviceID int NOT NULL PRIMARY KEY,
    CPUName nvarchar(255) NULL DEFAULT N'',
    DisconDevice bit NULL DEFAULT 0,
    DriveSerialNumber nvarchar(255) NULL DEFAULT N'',
    FirstLogDate datetime NULL,
    LastLogDate datetime NULL,
    LicenseCheckDate datetime NULL,
    MoBoSerialNumber nvarchar(255) NULL DEFAULT N'',
    NebulaDeviceID int NULL DEFAULT 0,
    ProcessorID nvarchar(255) NULL DEFAULT N'',
    TrialExpired bit NULL DEFAULT 0,
    TrialExpiryDate datetime NULL,
    UUID nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE DirectoryContent (
    WebID int NOT NULL PRIMARY KEY,
    DirectoryContentID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    WebAddress nvarchar(max) NULL DEFAULT N'',
    WebCategory nvarchar(255) NULL DEFAULT N'',
    WebCity nvarchar(255) NULL DEFAULT N'',
    WebDescription nvarchar(max) NULL DEFAULT N'',
    WebEmail nvarchar(255) NULL DEFAULT N'',
    WebKeyword nvarchar(255) NULL DEFAULT N'',
    WebOwner nvarchar(255) NULL DEFAULT N'',
    WebPassword nvarchar(255) NULL DEFAULT N'',
    WebPhoneNo nvarchar(255) NULL DEFAULT N'',
    WebPostalCode nvarchar(255) NULL DEFAULT N'',
    WebState nvarchar(255) NULL DEFAULT N'',
    WebTitle nvarchar(255) NULL DEFAULT N'',
    WebURL nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE DirectoryList (
    DirectoryListID int NOT NULL PRIMARY KEY,
    DirectoryDesigner nvarchar(255) NULL DEFAULT N'',
    DirectoryName nvarchar(255) NULL DEFAULT N'',
    DirectoryRemark nvarchar(max) NULL DEFAULT N'',
    DirectoryScore int NULL DEFAULT 0,
    DirectoryTypeID int NULL DEFAULT 0,
    DirectoryURL nvarchar(max) NULL DEFAULT N'',
    DisconDirectory bit NULL DEFAULT 0,
    DisconDirectoryList bit NULL DEFAULT 0,
    FreeDirectory bit NULL DEFAULT 0,
    GoCategoryFirst bit NULL DEFAULT 0,
    LinkDirectory bit NULL DEFAULT 0
)
GO

CREATE TABLE DirectoryRecord (
    DirectoryAddID int NOT NULL PRIMARY KEY,
    DirectoryAddCategory nvarchar(255) NULL DEFAULT N'',
    DirectoryAddDate datetime NULL,
    DirectoryAddNote nvarchar(max) NULL DEFAULT N'',
    DirectoryListID int NULL DEFAULT 0,
    DirectoryListed bit NULL DEFAULT 0,
    WebID int NULL DEFAULT 0
)
GO

CREATE TABLE DirectoryType (
    DirectoryTypeID int NOT NULL PRIMARY KEY,
    DirectoryTypeName nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Document (
    DocumentID int NOT NULL PRIMARY KEY,
    DisconDocument bit NULL DEFAULT 0,
    DocumentImageBack image NULL,
    DocumentImageFront image NULL,
    DocumentName nvarchar(255) NULL DEFAULT N'',
    ReportID int NULL DEFAULT 0
)
GO

CREATE TABLE Employee (
    EmployeeID int NOT NULL PRIMARY KEY,
    ContactPerson nvarchar(255) NULL DEFAULT N'',
    DateBirth datetime NULL,
    DateJoin datetime NULL,
    DateLeft datetime NULL,
    DisconEmployee bit NULL DEFAULT 0,
    EmergencyContact nvarchar(255) NULL DEFAULT N'',
    EmployeeNo nvarchar(255) NULL DEFAULT N'',
    EmployeeNote nvarchar(max) NULL DEFAULT N'',
    EmployeePhoto image NULL,
    OrganizationID int NULL DEFAULT 0,
    PersonID int NULL DEFAULT 0,
    Signature image NULL
)
GO

CREATE TABLE Field (
    FieldID int NOT NULL PRIMARY KEY,
    FieldIcon nvarchar(255) NULL DEFAULT N'',
    FieldName nvarchar(255) NULL DEFAULT N'',
    FieldNote nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE Forex (
    RateID int NOT NULL PRIMARY KEY,
    CurrencyID int NULL DEFAULT 0,
    ExchangeRate decimal(18,4) NULL DEFAULT 0,
    OldRate bit NULL DEFAULT 0,
    RateWEFrom datetime NULL,
    RateWETill datetime NULL
)
GO

CREATE TABLE Form (
    FormID int NOT NULL PRIMARY KEY,
    Contact int NULL DEFAULT 0,
    FinanceTool int NULL DEFAULT 0,
    FormFile nvarchar(255) NULL DEFAULT N'',
    FormName nvarchar(255) NULL DEFAULT N'',
    FormType nvarchar(255) NULL DEFAULT N'',
    FormTypeID int NULL DEFAULT 0,
    HideMenu bit NULL DEFAULT 0,
    Inventory int NULL DEFAULT 0,
    Invoicing int NULL DEFAULT 0,
    IsGlobal bit NULL DEFAULT 0,
    MenuText nvarchar(255) NULL DEFAULT N'',
    ProductSale int NULL DEFAULT 0,
    Purchasing int NULL DEFAULT 0
)
GO

CREATE TABLE FormType (
    FormTypeID int NOT NULL PRIMARY KEY,
    FormTypeName nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Gender (
    GenderID int NOT NULL PRIMARY KEY,
    GenderName nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE GroupInstalment (
    GroupInstalmentID int NOT NULL PRIMARY KEY,
    InstSumID int NULL DEFAULT 0
)
GO

CREATE TABLE HelpTip (
    FormID int NULL DEFAULT 0,
    CommonHelp bit NULL DEFAULT 0,
    ControlName nvarchar(255) NULL DEFAULT N'',
    HelpNote nvarchar(max) NULL DEFAULT N'',
    HelpTitle nvarchar(255) NULL DEFAULT N'',
    HelpUsed bit NULL DEFAULT 0
)
GO

CREATE TABLE Incharge (
    InchargeID int NOT NULL PRIMARY KEY,
    CompanyID int NULL DEFAULT 0,
    DepartmentID int NULL DEFAULT 0,
    DisconIncharge bit NULL DEFAULT 0,
    InchargeNote nvarchar(max) NULL DEFAULT N'',
    PersonID int NULL DEFAULT 0,
    TitleID int NULL DEFAULT 0
)
GO

CREATE TABLE Instalment (
    InstalmentID int NOT NULL PRIMARY KEY,
    BillInstID int NULL DEFAULT 0,
    BuyInstID int NULL DEFAULT 0,
    FromTransactID int NULL DEFAULT 0,
    InvoiceInstID int NULL DEFAULT 0,
    OrderInstID int NULL DEFAULT 0,
    PurchaseInstID int NULL DEFAULT 0,
    SaleInstID int NULL DEFAULT 0,
    ToTransactID int NULL DEFAULT 0
)
GO

CREATE TABLE InstructionSum (
    InstSumID int NOT NULL PRIMARY KEY
)
GO

CREATE TABLE Item (
    ItemID int NOT NULL PRIMARY KEY,
    Barcode nvarchar(255) NULL DEFAULT N'',
    CategoryID int NULL DEFAULT 0,
    DisconItem bit NULL DEFAULT 0,
    IntangibleItem bit NULL DEFAULT 0,
    ItemBarCode nvarchar(255) NULL DEFAULT N'',
    ItemCode nvarchar(255) NULL DEFAULT N'',
    ItemFeature nvarchar(max) NULL DEFAULT N'',
    ItemName nvarchar(255) NULL DEFAULT N'',
    ItemNo nvarchar(255) NULL DEFAULT N'',
    ItemNote nvarchar(max) NULL DEFAULT N'',
    ItemPhoto image NULL,
    ItemSpecification nvarchar(max) NULL DEFAULT N'',
    UnitID int NULL DEFAULT 0
)
GO

CREATE TABLE JobPosition (
    PositionID int NOT NULL PRIMARY KEY,
    DepartmentID int NULL DEFAULT 0,
    EmployeeID int NULL DEFAULT 0,
    JobDescription nvarchar(max) NULL DEFAULT N'',
    JobPositionID int NULL DEFAULT 0,
    OldPosition bit NULL DEFAULT 0,
    PositionWEFrom datetime NULL,
    PositionWETill datetime NULL,
    TitleID int NULL DEFAULT 0
)
GO

CREATE TABLE JobTitle (
    TitleID int NOT NULL PRIMARY KEY,
    TitleName nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Language (
    ClassName nvarchar(255) NULL DEFAULT N'',
    CommonHelp bit NULL DEFAULT 0,
    ControlName nvarchar(255) NULL DEFAULT N'',
    ControlType nvarchar(255) NULL DEFAULT N'',
    English nvarchar(max) NULL DEFAULT N'',
    Used bit NULL DEFAULT 0
)
GO

CREATE TABLE MailServer (
    MailServerID int NOT NULL PRIMARY KEY,
    EnableSSL bit NULL DEFAULT 0,
    MailServerName nvarchar(255) NULL DEFAULT N'',
    MailServerURL nvarchar(max) NULL DEFAULT N'',
    PortNo int NULL DEFAULT 0
)
GO

CREATE TABLE Material (
    MaterialID int NOT NULL PRIMARY KEY,
    DisconMaterial bit NULL DEFAULT 0,
    ItemID int NULL DEFAULT 0,
    LeadTime int NULL DEFAULT 0,
    MaterialNote nvarchar(max) NULL DEFAULT N'',
    OrganizationID int NULL DEFAULT 0
)
GO

CREATE TABLE MaterialBuy (
    BuyID int NOT NULL PRIMARY KEY,
    BuyCharge decimal(18,4) NULL DEFAULT 0,
    BuyCost decimal(18,4) NULL DEFAULT 0,
    BuyFee decimal(18,4) NULL DEFAULT 0,
    BuyInstID int NULL DEFAULT 0,
    BuyNote nvarchar(max) NULL DEFAULT N'',
    BuyQuantity decimal(18,4) NULL DEFAULT 0,
    MaterialID int NULL DEFAULT 0,
    ShipToStock bit NULL DEFAULT 0
)
GO

CREATE TABLE MaterialBuyInstruction (
    BuyInstID int NOT NULL PRIMARY KEY,
    BuyDate datetime NULL,
    BuyDiscount decimal(18,4) NULL DEFAULT 0,
    BuyFrom nvarchar(255) NULL DEFAULT N'',
    BuyGST decimal(18,4) NULL DEFAULT 0,
    BuyInstAmount decimal(18,4) NULL DEFAULT 0,
    BuyInstPaid decimal(18,4) NULL DEFAULT 0,
    BuyNo nvarchar(255) NULL DEFAULT N'',
    BuyPaymentDone bit NULL DEFAULT 0,
    BuyRemark nvarchar(max) NULL DEFAULT N'',
    BuySurcharge decimal(18,4) NULL DEFAULT 0,
    BuyTax decimal(18,4) NULL DEFAULT 0,
    CurrencyID int NULL DEFAULT 0,
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    PaymentID int NULL DEFAULT 0,
    PaymentNo nvarchar(255) NULL DEFAULT N'',
    ReceptionAddress nvarchar(max) NULL DEFAULT N'',
    ReceptionAttention nvarchar(255) NULL DEFAULT N'',
    ReceptionOrgID int NULL DEFAULT 0,
    ReceptionOrganization nvarchar(255) NULL DEFAULT N'',
    ReceptionPerID int NULL DEFAULT 0,
    ShipID int NULL DEFAULT 0,
    SupplierID int NULL DEFAULT 0,
    UseQuoteCost bit NULL DEFAULT 0
)
GO

CREATE TABLE MaterialDisposeInstruction (
    DisposeInstID int NOT NULL PRIMARY KEY,
    DisposeDate datetime NULL,
    DisposeInstClear bit NULL DEFAULT 0,
    DisposeNo nvarchar(255) NULL DEFAULT N'',
    DisposeRemark nvarchar(max) NULL DEFAULT N'',
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    SupplierID int NULL DEFAULT 0
)
GO

CREATE TABLE MaterialReceive (
    ReceiveID int NOT NULL PRIMARY KEY,
    BillDone bit NULL DEFAULT 0,
    DiscrepancyClear bit NULL DEFAULT 0,
    DiscrepancyInstID int NULL DEFAULT 0,
    DisposeInstID int NULL DEFAULT 0,
    PurchaseID int NULL DEFAULT 0,
    ReceiveInstID int NULL DEFAULT 0,
    ReceiveNote nvarchar(max) NULL DEFAULT N'',
    ReceiveQuantity decimal(18,4) NULL DEFAULT 0,
    ReplaceInstID int NULL DEFAULT 0,
    ReturnInstID int NULL DEFAULT 0,
    ShipToStock bit NULL DEFAULT 0,
    ToDebit bit NULL DEFAULT 0,
    ToReturn bit NULL DEFAULT 0,
    ToDispose bit NULL DEFAULT 0,
    ToReplace bit NULL DEFAULT 0
)
GO

CREATE TABLE MaterialReceiveInstruction (
    ReceiveInstID int NOT NULL PRIMARY KEY,
    EmployeeID int NULL DEFAULT 0,
    InstBillDone bit NULL DEFAULT 0,
    InstDiscrepancy bit NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    ReceiveDate datetime NULL,
    ReceiveNo nvarchar(255) NULL DEFAULT N'',
    ReceiveRemark nvarchar(max) NULL DEFAULT N'',
    SupplierID int NULL DEFAULT 0
)
GO

CREATE TABLE MaterialReplaceInstruction (
    ReplaceInstID int NOT NULL PRIMARY KEY,
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    ReplaceDate datetime NULL,
    ReplaceInstClear bit NULL DEFAULT 0,
    ReplaceRemark nvarchar(max) NULL DEFAULT N'',
    SupplierID int NULL DEFAULT 0,
    ReplaceNo nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE MaterialReturnInstruction (
    ReturnInstID int NOT NULL PRIMARY KEY,
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    ReturnAddress nvarchar(max) NULL DEFAULT N'',
    ReturnAttention nvarchar(255) NULL DEFAULT N'',
    ReturnDate datetime NULL,
    ReturnInstClear bit NULL DEFAULT 0,
    ReturnInstPrint bit NULL DEFAULT 0,
    ReturnNo nvarchar(255) NULL DEFAULT N'',
    ReturnPerID int NULL DEFAULT 0,
    ReturnRemark nvarchar(max) NULL DEFAULT N'',
    ReturnTo nvarchar(255) NULL DEFAULT N'',
    ShipID int NULL DEFAULT 0,
    SupplierID int NULL DEFAULT 0
)
GO

CREATE TABLE Offer (
    OfferID int NOT NULL PRIMARY KEY,
    CustomerID int NULL DEFAULT 0,
    EmployeeID int NULL DEFAULT 0,
    OfferAttention nvarchar(255) NULL DEFAULT N'',
    OfferDate datetime NULL,
    OfferGST decimal(18,4) NULL DEFAULT 0,
    OfferNo nvarchar(255) NULL DEFAULT N'',
    OfferPerID int NULL DEFAULT 0,
    OfferRemark nvarchar(max) NULL DEFAULT N'',
    OfferTax decimal(18,4) NULL DEFAULT 0,
    OfferValid int NULL DEFAULT 0,
    OfferWETill datetime NULL,
    OrganizationID int NULL DEFAULT 0,
    PaymentID int NULL DEFAULT 0,
    ShipID int NULL DEFAULT 0
)
GO

CREATE TABLE Optional (
    OptionID int NOT NULL PRIMARY KEY,
    OptionKey nvarchar(255) NULL DEFAULT N'',
    OptionValue nvarchar(max) NULL DEFAULT N'',
    OrganizationID int NULL DEFAULT 0
)
GO

CREATE TABLE Organization (
    OrganizationID int NOT NULL PRIMARY KEY,
    Accreditor image NULL,
    AccreditorHeight int NULL DEFAULT 0,
    AccreditorWidth int NULL DEFAULT 0,
    ArtisticName image NULL,
    ArtisticNameHeight int NULL DEFAULT 0,
    ArtisticNameWidth int NULL DEFAULT 0,
    CertificationBody image NULL,
    CertificationBodyHeight int NULL DEFAULT 0,
    CertificationBodyWidth int NULL DEFAULT 0,
    CompanyID int NULL DEFAULT 0,
    CurrencyID int NULL DEFAULT 0,
    DisconOrganization bit NULL DEFAULT 0,
    LocationContact nvarchar(255) NULL DEFAULT N'',
    Logo image NULL,
    LogoHeight int NULL DEFAULT 0,
    LogoWidth int NULL DEFAULT 0,
    OrganizationNote nvarchar(max) NULL DEFAULT N'',
    TradeMark image NULL,
    TradeMarkHeight int NULL DEFAULT 0,
    TradeMarkWidth int NULL DEFAULT 0
)
GO

CREATE TABLE Page (
    PageID int NOT NULL PRIMARY KEY,
    OrganizationID int NULL DEFAULT 0,
    PageKey nvarchar(255) NULL DEFAULT N'',
    PageValue nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE Payment (
    PaymentID int NOT NULL PRIMARY KEY,
    PaymentCharge decimal(18,4) NULL DEFAULT 0,
    PaymentFee decimal(18,4) NULL DEFAULT 0,
    PaymentIcon nvarchar(255) NULL DEFAULT N'',
    PaymentMode nvarchar(255) NULL DEFAULT N'',
    PaymentNote nvarchar(max) NULL DEFAULT N'',
    PaymentTerm int NULL DEFAULT 0
)
GO

CREATE TABLE Person (
    PersonID int NOT NULL PRIMARY KEY,
    AllowLogin bit NULL DEFAULT 0,
    AllowRemote bit NULL DEFAULT 0,
    CommunicationID int NULL DEFAULT 0,
    DisconPerson bit NULL DEFAULT 0,
    FullName nvarchar(255) NULL DEFAULT N'',
    GenderID int NULL DEFAULT 0,
    GivenName nvarchar(255) NULL DEFAULT N'',
    IdentityNo nvarchar(255) NULL DEFAULT N'',
    LastLoginDate datetime NULL,
    PersonNote nvarchar(max) NULL DEFAULT N'',
    PersonnelDept bit NULL DEFAULT 0,
    SaluteID int NULL DEFAULT 0,
    Surname nvarchar(255) NULL DEFAULT N'',
    UserName nvarchar(255) NULL DEFAULT N'',
    UserPassword nvarchar(255) NULL DEFAULT N'',
    Online bit NULL DEFAULT 0
)
GO

CREATE TABLE PrintSetting (
    ReportObjectID int NOT NULL PRIMARY KEY,
    Alignment nvarchar(255) NULL DEFAULT N'',
    BackPage bit NULL DEFAULT 0,
    DecimalPlace int NULL DEFAULT 0,
    DocumentID int NULL DEFAULT 0,
    DotHeight int NULL DEFAULT 0,
    DotLeft int NULL DEFAULT 0,
    DotTop int NULL DEFAULT 0,
    DotWidth int NULL DEFAULT 0,
    FontColor nvarchar(255) NULL DEFAULT N'',
    FontName nvarchar(255) NULL DEFAULT N'',
    FontSize int NULL DEFAULT 0,
    FontStyleCode int NULL DEFAULT 0,
    ObjectType nvarchar(255) NULL DEFAULT N'',
    OrganizationID int NULL DEFAULT 0,
    ReportID int NULL DEFAULT 0,
    ReportObject nvarchar(255) NULL DEFAULT N'',
    ReportObjectName nvarchar(255) NULL DEFAULT N'',
    ShowObject bit NULL DEFAULT 0
)
GO

CREATE TABLE Product (
    ProductID int NOT NULL PRIMARY KEY,
    DisconProduct bit NULL DEFAULT 0,
    ItemID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    ProduceTime int NULL DEFAULT 0,
    ProductNote nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE ProductContent (
    ProductContentID int NOT NULL PRIMARY KEY,
    MaterialID int NULL DEFAULT 0,
    MaterialVolume decimal(18,4) NULL DEFAULT 0,
    ProductID int NULL DEFAULT 0,
    YieldLoss nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE ProductPage (
    ProductPageID int NOT NULL PRIMARY KEY,
    ProductID int NULL DEFAULT 0,
    ShowProduct bit NULL DEFAULT 0
)
GO

CREATE TABLE ProductResendInstruction (
    ResendInstID int NOT NULL PRIMARY KEY,
    CustomerID int NULL DEFAULT 0,
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    ResendInstClear bit NULL DEFAULT 0,
    ResendPerID int NULL DEFAULT 0,
    ShipID int NULL DEFAULT 0
)
GO

CREATE TABLE ProductSale (
    SaleID int NOT NULL PRIMARY KEY,
    ProductID int NULL DEFAULT 0,
    SaleCharge decimal(18,4) NULL DEFAULT 0,
    SaleFee decimal(18,4) NULL DEFAULT 0,
    SaleInstID int NULL DEFAULT 0,
    SaleNote nvarchar(max) NULL DEFAULT N'',
    SalePrice decimal(18,4) NULL DEFAULT 0,
    SaleQuantity decimal(18,4) NULL DEFAULT 0,
    ShipFromStock bit NULL DEFAULT 0
)
GO

CREATE TABLE ProductSaleInstruction (
    SaleInstID int NOT NULL PRIMARY KEY,
    CollectionNo nvarchar(255) NULL DEFAULT N'',
    CurrencyID int NULL DEFAULT 0,
    CustomerID int NULL DEFAULT 0,
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    PaymentID int NULL DEFAULT 0,
    SaleAddress nvarchar(max) NULL DEFAULT N'',
    SaleAttention nvarchar(255) NULL DEFAULT N'',
    SaleCollectionDone bit NULL DEFAULT 0,
    SaleDate datetime NULL,
    SaleDiscount decimal(18,4) NULL DEFAULT 0,
    SaleGST decimal(18,4) NULL DEFAULT 0,
    SaleInstAmount decimal(18,4) NULL DEFAULT 0,
    SaleInstPrint bit NULL DEFAULT 0,
    SaleInstReceived decimal(18,4) NULL DEFAULT 0,
    SaleNo nvarchar(255) NULL DEFAULT N'',
    SalePerID int NULL DEFAULT 0,
    SaleRemark nvarchar(max) NULL DEFAULT N'',
    SaleSurcharge decimal(18,4) NULL DEFAULT 0,
    SaleTax decimal(18,4) NULL DEFAULT 0,
    SaleTo nvarchar(255) NULL DEFAULT N'',
    SendAddress nvarchar(max) NULL DEFAULT N'',
    SendAttention nvarchar(255) NULL DEFAULT N'',
    SendCusID int NULL DEFAULT 0,
    SendPerID int NULL DEFAULT 0,
    SendTo nvarchar(255) NULL DEFAULT N'',
    ShipID int NULL DEFAULT 0,
    UseOfferPrice bit NULL DEFAULT 0
)
GO

CREATE TABLE ProductScrapInstruction (
    ScrapInstID int NOT NULL PRIMARY KEY,
    CustomerID int NULL DEFAULT 0,
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    ScrapInstClear bit NULL DEFAULT 0,
    ScrapPerID int NULL DEFAULT 0
)
GO

CREATE TABLE ProductStore (
    ProductStoreID int NOT NULL PRIMARY KEY,
    DeliveryID int NULL DEFAULT 0,
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    ProductID int NULL DEFAULT 0,
    ProductIn decimal(18,4) NULL DEFAULT 0,
    ProductOut decimal(18,4) NULL DEFAULT 0,
    ProductStoreDate datetime NULL,
    ProductStoreNote nvarchar(max) NULL DEFAULT N'',
    ProductStoreReference nvarchar(255) NULL DEFAULT N'',
    SaleID int NULL DEFAULT 0
)
GO

CREATE TABLE ProductWithdrawInstruction (
    WithdrawInstID int NOT NULL PRIMARY KEY,
    CustomerID int NULL DEFAULT 0,
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    ShipID int NULL DEFAULT 0,
    WithdrawInstClear bit NULL DEFAULT 0,
    WithdrawPerID int NULL DEFAULT 0
)
GO

CREATE TABLE PurchaseOrder (
    PurchaseID int NOT NULL PRIMARY KEY,
    ClearQuantity decimal(18,4) NULL DEFAULT 0,
    CostID int NULL DEFAULT 0,
    PurchaseCharge decimal(18,4) NULL DEFAULT 0,
    PurchaseClear bit NULL DEFAULT 0,
    PurchaseCost decimal(18,4) NULL DEFAULT 0,
    PurchaseETA datetime NULL,
    PurchaseFee decimal(18,4) NULL DEFAULT 0,
    PurchaseInstID int NULL DEFAULT 0,
    PurchaseNote nvarchar(max) NULL DEFAULT N'',
    PurchaseQuantity decimal(18,4) NULL DEFAULT 0
)
GO

CREATE TABLE PurchaseOrderInstruction (
    PurchaseInstID int NOT NULL PRIMARY KEY,
    BillAddress nvarchar(max) NULL DEFAULT N'',
    BillAfterInstClear bit NULL DEFAULT 0,
    BillAttention nvarchar(255) NULL DEFAULT N'',
    BillOrgID int NULL DEFAULT 0,
    BillPerID int NULL DEFAULT 0,
    BillTo nvarchar(255) NULL DEFAULT N'',
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    PaymentID int NULL DEFAULT 0,
    PurchaseAttention nvarchar(255) NULL DEFAULT N'',
    PurchaseDate datetime NULL,
    PurchaseDiscount decimal(18,4) NULL DEFAULT 0,
    PurchaseInstAmount decimal(18,4) NULL DEFAULT 0,
    PurchaseInstClear bit NULL DEFAULT 0,
    PurchaseInstDeposit decimal(18,4) NULL DEFAULT 0,
    PurchaseInstPrint bit NULL DEFAULT 0,
    PurchaseNo nvarchar(255) NULL DEFAULT N'',
    PurchasePerID int NULL DEFAULT 0,
    PurchaseRemark nvarchar(max) NULL DEFAULT N'',
    PurchaseSurcharge decimal(18,4) NULL DEFAULT 0,
    ReceptionAttention nvarchar(255) NULL DEFAULT N'',
    ShipAddress nvarchar(max) NULL DEFAULT N'',
    ShipAttention nvarchar(255) NULL DEFAULT N'',
    ShipID int NULL DEFAULT 0,
    ShipOrgID int NULL DEFAULT 0,
    ShipPerID int NULL DEFAULT 0,
    ShipTo nvarchar(255) NULL DEFAULT N'',
    SupplierID int NULL DEFAULT 0
)
GO

CREATE TABLE Quotation (
    QuoteID int NOT NULL PRIMARY KEY,
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    PaymentID int NULL DEFAULT 0,
    QuoteDate datetime NULL,
    QuoteGST decimal(18,4) NULL DEFAULT 0,
    QuoteNo nvarchar(255) NULL DEFAULT N'',
    QuoteRemark nvarchar(max) NULL DEFAULT N'',
    QuoteTax decimal(18,4) NULL DEFAULT 0,
    QuoteValid int NULL DEFAULT 0,
    QuoteWETill datetime NULL,
    ShipID int NULL DEFAULT 0,
    SupplierID int NULL DEFAULT 0
)
GO

CREATE TABLE ReceiveDiscrepancyInstruction (
    DiscrepancyInstID int NOT NULL PRIMARY KEY,
    DiscrepancyAttention nvarchar(255) NULL DEFAULT N'',
    DiscrepancyDate datetime NULL,
    DiscrepancyInstClear bit NULL DEFAULT 0,
    DiscrepancyNo nvarchar(255) NULL DEFAULT N'',
    DiscrepancyPerID int NULL DEFAULT 0,
    DiscrepancyRemark nvarchar(max) NULL DEFAULT N'',
    DiscrepancyTo nvarchar(255) NULL DEFAULT N'',
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    SupplierID int NULL DEFAULT 0,
    DiscrepancyInstPrint bit NULL DEFAULT 0
)
GO

CREATE TABLE Remittance (
    RemitID int NOT NULL PRIMARY KEY,
    FromTransactID int NULL DEFAULT 0,
    RemitNote nvarchar(max) NULL DEFAULT N'',
    ToTransactID int NULL DEFAULT 0
)
GO

CREATE TABLE Report (
    ReportID int NOT NULL PRIMARY KEY,
    ReportFile nvarchar(255) NULL DEFAULT N'',
    ReportName nvarchar(255) NULL DEFAULT N'',
    ReportTypeID int NULL DEFAULT 0,
    ShowReport bit NULL DEFAULT 0
)
GO

CREATE TABLE ReportType (
    ReportTypeID int NOT NULL PRIMARY KEY,
    ReportTypeName nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Salute (
    SaluteID int NOT NULL PRIMARY KEY,
    SaluteName nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Ship (
    ShipID int NOT NULL PRIMARY KEY,
    ShipCharge decimal(18,4) NULL DEFAULT 0,
    ShipFee decimal(18,4) NULL DEFAULT 0,
    ShipIcon nvarchar(255) NULL DEFAULT N'',
    ShipMethod nvarchar(255) NULL DEFAULT N'',
    ShipNote nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE Software (
    SoftwareID int NOT NULL PRIMARY KEY,
    OrganizationID int NULL DEFAULT 0,
    PADURL nvarchar(max) NULL DEFAULT N'',
    SoftwareBackLink nvarchar(255) NULL DEFAULT N'',
    SoftwareCategory nvarchar(255) NULL DEFAULT N'',
    SoftwareName nvarchar(255) NULL DEFAULT N'',
    SoftwarePassword nvarchar(255) NULL DEFAULT N'',
    SoftwareUserID nvarchar(255) NULL DEFAULT N'',
    SoftwareVersion nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE SoftwareCategory (
    SoftwareCategoryID int NOT NULL PRIMARY KEY,
    SoftwareCategoryName nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE SoftwareGroup (
    SoftwareGroupID int NOT NULL PRIMARY KEY,
    SoftwareGroupName nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE SoftwareRecord (
    SoftwareAddID int NOT NULL PRIMARY KEY,
    SoftwareAddCategory nvarchar(255) NULL DEFAULT N'',
    SoftwareAddDate datetime NULL,
    SoftwareAddNote nvarchar(max) NULL DEFAULT N'',
    SoftwareID int NULL DEFAULT 0,
    SoftwareListed bit NULL DEFAULT 0,
    SoftwareSiteID int NULL DEFAULT 0,
    SoftwareVersion nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE SoftwareSiteList (
    SoftwareSiteID int NOT NULL PRIMARY KEY,
    DisconSoftwareSite bit NULL DEFAULT 0,
    SoftwareForm bit NULL DEFAULT 0,
    SoftwareLogin bit NULL DEFAULT 0,
    SoftwareSiteDayTake int NULL DEFAULT 0,
    SoftwareSiteDesigner nvarchar(255) NULL DEFAULT N'',
    SoftwareSiteName nvarchar(255) NULL DEFAULT N'',
    SoftwareSiteRemark nvarchar(max) NULL DEFAULT N'',
    SoftwareSiteScore int NULL DEFAULT 0,
    SoftwareSiteURL nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE State (
    StateID int NOT NULL PRIMARY KEY,
    StateName nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Supplier (
    SupplierID int NOT NULL PRIMARY KEY,
    CompanyID int NULL DEFAULT 0,
    CurrencyID int NULL DEFAULT 0,
    DisconSupplier bit NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    PaymentID int NULL DEFAULT 0,
    SupplierNote nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE SupplierBill (
    BillID int NOT NULL PRIMARY KEY,
    BillDiscountSum decimal(18,4) NULL DEFAULT 0,
    BillInstID int NULL DEFAULT 0,
    BillNote nvarchar(max) NULL DEFAULT N'',
    ReceiveID int NULL DEFAULT 0
)
GO

CREATE TABLE SupplierBillInstruction (
    BillInstID int NOT NULL PRIMARY KEY,
    BillDate datetime NULL,
    BillInstAmount decimal(18,4) NULL DEFAULT 0,
    BillInstPaid decimal(18,4) NULL DEFAULT 0,
    BillNo nvarchar(255) NULL DEFAULT N'',
    BillPaymentDone bit NULL DEFAULT 0,
    BillRemark nvarchar(max) NULL DEFAULT N'',
    DebitAddress nvarchar(max) NULL DEFAULT N'',
    DebitAttention nvarchar(255) NULL DEFAULT N'',
    DebitInstPrint bit NULL DEFAULT 0,
    DebitNo nvarchar(255) NULL DEFAULT N'',
    DebitPerID int NULL DEFAULT 0,
    DebitTo nvarchar(255) NULL DEFAULT N'',
    EmployeeID int NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    PaymentDate datetime NULL,
    PaymentID int NULL DEFAULT 0,
    SupplierID int NULL DEFAULT 0
)
GO

CREATE TABLE Transact (
    TransactID int NOT NULL PRIMARY KEY,
    AccountID int NULL DEFAULT 0,
    ChequeOut bit NULL DEFAULT 0,
    CompanyID int NULL DEFAULT 0,
    Contra bit NULL DEFAULT 0,
    EmployeeID int NULL DEFAULT 0,
    PersonID int NULL DEFAULT 0,
    SystemCredit decimal(18,4) NULL DEFAULT 0,
    SystemDebit decimal(18,4) NULL DEFAULT 0,
    TransactCredit decimal(18,4) NULL DEFAULT 0,
    TransactDate datetime NULL,
    TransactDebit decimal(18,4) NULL DEFAULT 0,
    TransactDescription nvarchar(max) NULL DEFAULT N'',
    TransactNo nvarchar(255) NULL DEFAULT N'',
    TransactNote nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE Translate (
    OrganizationID int NULL DEFAULT 0,
    ControlName nvarchar(255) NULL DEFAULT N'',
    DefaultText nvarchar(max) NULL DEFAULT N'',
    ShortForm nvarchar(255) NULL DEFAULT N'',
    UserText nvarchar(max) NULL DEFAULT N''
)
GO

CREATE TABLE Unit (
    UnitID int NOT NULL PRIMARY KEY,
    UnitName nvarchar(255) NULL DEFAULT N'',
    UnitSign nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE UnitCost (
    CostID int NOT NULL PRIMARY KEY,
    Cost decimal(18,4) NULL DEFAULT 0,
    CostNote nvarchar(max) NULL DEFAULT N'',
    CurrencyID int NULL DEFAULT 0,
    MaterialCharge decimal(18,4) NULL DEFAULT 0,
    MaterialFee decimal(18,4) NULL DEFAULT 0,
    MaterialID int NULL DEFAULT 0,
    MaterialMOQ decimal(18,4) NULL DEFAULT 0,
    MaterialTolerance decimal(18,4) NULL DEFAULT 0,
    QuoteID int NULL DEFAULT 0,
    ShipIn int NULL DEFAULT 0
)
GO

CREATE TABLE UnitPrice (
    PriceID int NOT NULL PRIMARY KEY,
    CurrencyID int NULL DEFAULT 0,
    DeliveryIn int NULL DEFAULT 0,
    OfferID int NULL DEFAULT 0,
    Price decimal(18,4) NULL DEFAULT 0,
    PriceNote nvarchar(max) NULL DEFAULT N'',
    ProductCharge decimal(18,4) NULL DEFAULT 0,
    ProductFee decimal(18,4) NULL DEFAULT 0,
    ProductID int NULL DEFAULT 0,
    ProductMOQ decimal(18,4) NULL DEFAULT 0,
    ProductTolerance decimal(18,4) NULL DEFAULT 0
)
GO

CREATE TABLE UserLevel (
    PersonID int NOT NULL PRIMARY KEY,
    Contact int NULL DEFAULT 0,
    FinanceTool int NULL DEFAULT 0,
    Inventory int NULL DEFAULT 0,
    Invoicing int NULL DEFAULT 0,
    IsGlobal bit NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    ProductSale int NULL DEFAULT 0,
    Purchasing int NULL DEFAULT 0
)
GO

CREATE TABLE Voucher (
    VoucherID int NOT NULL PRIMARY KEY,
    EmployeeID int NULL DEFAULT 0,
    IsReceipt bit NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    TransactID int NULL DEFAULT 0,
    VoucherAddress nvarchar(max) NULL DEFAULT N'',
    VoucherAttention nvarchar(255) NULL DEFAULT N'',
    VoucherDate datetime NULL,
    VoucherNo nvarchar(255) NULL DEFAULT N'',
    VoucherNote nvarchar(max) NULL DEFAULT N'',
    VoucherPerID int NULL DEFAULT 0,
    VoucherPrint bit NULL DEFAULT 0,
    VoucherTo nvarchar(255) NULL DEFAULT N''
)
GO

CREATE TABLE Warehouse (
    WarehouseID int NOT NULL PRIMARY KEY,
    BuyID int NULL DEFAULT 0,
    EmployeeID int NULL DEFAULT 0,
    MaterialID int NULL DEFAULT 0,
    MaterialIn decimal(18,4) NULL DEFAULT 0,
    MaterialOut decimal(18,4) NULL DEFAULT 0,
    OrganizationID int NULL DEFAULT 0,
    ReceiveID int NULL DEFAULT 0,
    WarehouseDate datetime NULL,
    WarehouseNote nvarchar(max) NULL DEFAULT N'',
    WarehouseReference nvarchar(255) NULL DEFAULT N''
)
GO
