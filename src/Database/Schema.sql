-- QuareVik database schema, T-SQL (Microsoft SQL Server), in its plainest form: columns, types,
-- NULL/defaults and primary keys; no foreign keys, no indexes.
-- String keys (*AutoID) are GUID strings written by Guid.NewGuid().ToString, but the same columns
-- also receive non-GUID values ('', 'PS', '0', 'RS', 'SS', a MAC address), so they are NVARCHAR.
-- Quantities, prices and amounts are FLOAT because every value comes from a VB Double.
-- The seed rows are in Seed.sql.

-- ===================== Items =====================
CREATE TABLE dbo.tblItemM (
    ItemMAutoID               NVARCHAR(50)   NOT NULL PRIMARY KEY,
    ItemName                  NVARCHAR(200)  NULL,
    ItemTypeID                INT            NULL,
    ItemCategoryID            INT            NULL,
    ItemGroupID               INT            NULL,
    ItemSubGroupID            INT            NULL,
    CounterID                 INT            NULL,
    InvoiceGroupID            INT            NULL,
    IsDead                    BIT            NOT NULL DEFAULT 0,
    DiscountApplicable        BIT            NOT NULL DEFAULT 0,
    AllowPriceEditing         BIT            NOT NULL DEFAULT 0,
    VATPercentage             FLOAT          NULL DEFAULT 0,
    ServiceTaxPrecentage      FLOAT          NULL DEFAULT 0,   -- sic: "Precentage"
    ServiceChargesPercentage  FLOAT          NULL DEFAULT 0,
    FlavorTitles              NVARCHAR(500)  NULL,
    LocationAutoID            NVARCHAR(50)   NULL,             -- 'PS' when unset
    UserAutoID                NVARCHAR(50)   NULL,
    IsDeleted                 BIT            NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblItemD (
    ItemDAutoID                  NVARCHAR(50)   NOT NULL PRIMARY KEY,
    ItemMAutoID                  NVARCHAR(50)   NULL,
    SubItemID                    INT            NOT NULL DEFAULT 0,
    PriceListTitleID             INT            NOT NULL DEFAULT 0,
    ItemCode                     NVARCHAR(50)   NULL,
    Amount                       FLOAT          NULL DEFAULT 0,
    ApplicablePurchaseUnitPrice  FLOAT          NULL DEFAULT 0,
    ApplicableUOMID              INT            NULL,
    FoodCost                     FLOAT          NULL DEFAULT 0,
    Margin                       FLOAT          NULL DEFAULT 0,
    ShelfLife                    INT            NULL DEFAULT 0,
    IsFavorite                   BIT            NULL DEFAULT 0,   -- read with IsDBNull check
    MEID                         INT            NULL DEFAULT 0,
    SerialNumber                 INT            IDENTITY(1,1) NOT NULL,  -- never written by the app
    IsDeleted                    BIT            NOT NULL DEFAULT 0
);

-- ===================== Units, taxes, lookups =====================
CREATE TABLE dbo.ST_UOM (
    UOMID            INT            IDENTITY(1,1) NOT NULL PRIMARY KEY, -- INSERT omits it (src/UOM.vb:170)
    UOMTitle         NVARCHAR(100)  NULL,
    UOMType          NVARCHAR(100)  NULL,
    UOMParentTitle   NVARCHAR(100)  NULL,
    ConversionRatio  FLOAT          NULL DEFAULT 0,
    IsDefault        BIT            NOT NULL DEFAULT 0,
    IsAvailable      BIT            NOT NULL DEFAULT 0,
    IsDeleted        BIT            NOT NULL DEFAULT 0
);

CREATE TABLE dbo.ST_Tax (
    TaxAutoID   NVARCHAR(50)   NOT NULL PRIMARY KEY,
    TaxID       INT            NOT NULL DEFAULT 0,
    TaxGroupID  INT            NULL,                 -- 1 = VAT, 2 = service tax
    TaxTitle    NVARCHAR(100)  NULL,
    TaxValue    FLOAT          NULL DEFAULT 0,
    IsDeleted   BIT            NOT NULL DEFAULT 0
);

-- Code lists (Prompt/Prompts of the library): one row per value of a separator.
CREATE TABLE dbo.ST_Prompts (
    PromptSeparator  INT            NOT NULL,
    PromptValue      INT            NOT NULL,
    PromptTag        NVARCHAR(200)  NULL,
    IsDeleted        BIT            NOT NULL DEFAULT 0,
    PRIMARY KEY (PromptSeparator, PromptValue)
);

CREATE TABLE dbo.ST_InvoiceGroup (
    InvoiceGroupID     INT            NOT NULL PRIMARY KEY,
    InvoiceGroupTitle  NVARCHAR(100)  NULL,
    IsDeleted          BIT            NOT NULL DEFAULT 0
);

-- Suppliers/customers list used by Buffer (kept by the library's ContactsManager).
CREATE TABLE dbo.ST_ContactManager (
    ContactManagerAutoID  NVARCHAR(50)   NOT NULL PRIMARY KEY,
    ContactTitle          NVARCHAR(200)  NULL,
    ContactSubTypeID      INT            NULL,          -- 1 customer, 2 supplier
    MembershipNumber      NVARCHAR(50)   NULL,
    Mobile                NVARCHAR(50)   NULL,
    Address               NVARCHAR(500)  NULL,
    Email                 NVARCHAR(200)  NULL,
    IsBlocked             BIT            NOT NULL DEFAULT 0,
    IsDeleted             BIT            NOT NULL DEFAULT 0
);

-- ===================== Locations, price lists =====================
CREATE TABLE dbo.tblLocation (
    LocationAutoID      NVARCHAR(50)   NOT NULL PRIMARY KEY,
    LocationType        NVARCHAR(100)  NULL,
    LocationCategoryID  INT            NULL DEFAULT 0,   -- 0 warehouse, 1 POS, 2 scrap, 3 preparation
    LocationTitle       NVARCHAR(200)  NULL,
    Description         NVARCHAR(500)  NULL,
    IsSystemDefined     BIT            NOT NULL DEFAULT 0, -- not in the app's INSERT (src/Location.vb:113)
    IsDeleted           BIT            NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblPriceList (
    PriceListAutoID   NVARCHAR(50)   NOT NULL PRIMARY KEY,
    PriceListTitleID  INT            IDENTITY(1,1) NOT NULL,  -- INSERT omits it (src/PriceList.vb:106); 0 = base list, seed with IDENTITY_INSERT
    PriceListTitle    NVARCHAR(200)  NULL,
    ActivationDate    DATETIME       NULL,
    ExpiryDate        DATETIME       NULL,
    StartTime         DATETIME       NULL,
    EndTime           DATETIME       NULL,
    WeekDays          NVARCHAR(10)   NULL,              -- '1111111', Sunday first
    IsDefault         BIT            NOT NULL DEFAULT 0,
    IsForce           BIT            NOT NULL DEFAULT 0,
    IsPause           BIT            NOT NULL DEFAULT 0,
    IsSystemDefined   BIT            NOT NULL DEFAULT 0,
    IsDeleted         BIT            NOT NULL DEFAULT 0
);

-- ===================== Purchases =====================
CREATE TABLE dbo.tblPurchaseM (
    PurchaseMAutoID      NVARCHAR(50)   NOT NULL PRIMARY KEY,
    PurchaseNumber       INT            NOT NULL DEFAULT 0,
    PurchaseDate         DATETIME       NULL,
    StoreAutoID          NVARCHAR(50)   NULL,
    SupplierAutoID       NVARCHAR(50)   NULL,
    ReferenceTypeID      INT            NULL DEFAULT 0,   -- 0 challan/invoice, 1 challan, 2 invoice
    ReferenceNumber      NVARCHAR(100)  NULL,
    ReferenceDate        DATETIME       NULL,
    DueDays              INT            NULL DEFAULT 0,
    VATAmount            FLOAT          NULL DEFAULT 0,
    ServiceTaxAmount     FLOAT          NULL DEFAULT 0,
    ServiceChargeAmount  FLOAT          NULL DEFAULT 0,
    ShippingAmount       FLOAT          NULL DEFAULT 0,
    DiscountAmount       FLOAT          NULL DEFAULT 0,
    Adjustment           FLOAT          NULL DEFAULT 0,
    ApplicableTaxes      FLOAT          NULL DEFAULT 0,
    TotalNetAmount       FLOAT          NULL DEFAULT 0,
    CompanyID            NVARCHAR(50)   NULL,
    LocationID           NVARCHAR(50)   NULL,
    UserAutoID           NVARCHAR(50)   NULL,
    IsDeleted            BIT            NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblPurchaseD (
    PurchaseDAutoID      NVARCHAR(50)   NOT NULL PRIMARY KEY,
    PurchaseMAutoID      NVARCHAR(50)   NULL,
    ItemMAutoID          NVARCHAR(50)   NULL,
    ItemDAutoID          NVARCHAR(50)   NULL,
    SubItemID            INT            NOT NULL DEFAULT 0,
    ItemName             NVARCHAR(300)  NULL,
    ItemCategoryID       INT            NULL,
    ItemGroupID          INT            NULL,
    ItemSubGroupID       INT            NULL,
    PurchaseItemUnitID   INT            NULL,
    ApplicableUOMID      INT            NULL,
    PurchaseQuantity     FLOAT          NULL DEFAULT 0,
    ApplicableQuantity   FLOAT          NULL DEFAULT 0,
    PurchasePrice        FLOAT          NULL DEFAULT 0,
    ApplicableUnitPrice  FLOAT          NULL DEFAULT 0,
    PurchaseAmount       FLOAT          NULL DEFAULT 0,
    VATAmount            FLOAT          NULL DEFAULT 0,
    ServiceTaxAmount     FLOAT          NULL DEFAULT 0,
    ServiceChargeAmount  FLOAT          NULL DEFAULT 0,
    DiscountAmount       FLOAT          NULL DEFAULT 0,
    NetAmount            FLOAT          NULL DEFAULT 0,
    SerialNumber         INT            IDENTITY(1,1) NOT NULL,  -- "ORDER BY SerialNumber DESC" = newest line
    IsDeleted            BIT            NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblPurchaseT (
    PurchaseTAutoID  NVARCHAR(50)  NOT NULL PRIMARY KEY,
    PurchaseMAutoID  NVARCHAR(50)  NULL,
    TaxID            INT           NULL,
    TaxGroupID       INT           NULL,
    TaxAmount        FLOAT         NULL DEFAULT 0,
    IsDeleted        BIT           NOT NULL DEFAULT 0
);

-- ===================== Stock transfers / consumption =====================
CREATE TABLE dbo.tblStockTransactionM (
    StockTransactionMAutoID  NVARCHAR(50)  NOT NULL PRIMARY KEY,
    TransactionNumber        INT           NOT NULL DEFAULT 0,
    ReferenceAutoID          NVARCHAR(50)  NULL,          -- always ''
    TransactionDateTime      DATETIME      NULL,
    TransactionTypeID        INT           NULL DEFAULT 0, -- STN_TYPE: 0,1,51,52,501,502,503
    TransactionStatusID      INT           NULL DEFAULT 0,
    SourceAutoID             NVARCHAR(50)  NULL,
    DestinationAutoID        NVARCHAR(50)  NULL,          -- location id or '0' / 'RS' / 'SS'
    CompanyID                NVARCHAR(50)  NULL,
    LocationID               NVARCHAR(50)  NULL,
    UserAutoID               NVARCHAR(50)  NULL,
    IsDeleted                BIT           NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblStockTransactionD (
    StockTransactionDAutoID  NVARCHAR(50)   NOT NULL PRIMARY KEY,
    StockTransactionMAutoID  NVARCHAR(50)   NULL,
    ItemMAutoID              NVARCHAR(50)   NULL,
    ItemDAutoID              NVARCHAR(50)   NULL,
    SubItemID                INT            NOT NULL DEFAULT 0,
    Barcode                  NVARCHAR(100)  NULL,
    ItemName                 NVARCHAR(300)  NULL,
    ItemCategoryID           INT            NULL,
    ItemGroupID              INT            NULL,
    ItemSubGroupID           INT            NULL,
    TransactionQuantity      FLOAT          NULL DEFAULT 0,
    TransactionValuation     FLOAT          NULL DEFAULT 0,
    IsDeleted                BIT            NOT NULL DEFAULT 0
);

-- ===================== Stock levels and audits =====================
CREATE TABLE dbo.tblStockLevel (
    StockLevelAutoID  NVARCHAR(50)   NOT NULL PRIMARY KEY,
    ItemDAutoID       NVARCHAR(50)   NULL,             -- often ''
    ItemMAutoID       NVARCHAR(50)   NULL,
    ItemName          NVARCHAR(300)  NULL,
    ItemCategoryID    INT            NULL DEFAULT 0,
    ItemGroupID       INT            NULL DEFAULT 0,
    ItemSubGroupID    INT            NULL DEFAULT 0,
    SubItemID         INT            NOT NULL DEFAULT 0,
    DepartmentAutoID  NVARCHAR(50)   NULL,             -- = tblLocation.LocationAutoID
    OpeningBalance    FLOAT          NULL DEFAULT 0,
    ReorderLevel      FLOAT          NULL DEFAULT 0,
    BufferLevel       FLOAT          NULL DEFAULT 0,
    MaximumLevel      FLOAT          NULL DEFAULT 0,
    MinimumLevel      FLOAT          NULL DEFAULT 0,
    ClosingBalance    FLOAT          NULL DEFAULT 0,
    IsAvailable       BIT            NOT NULL DEFAULT 0,
    LastUpdatedDate   DATETIME       NULL,
    RackReference     NVARCHAR(100)  NULL,
    LastAuditDate     DATETIME       NULL DEFAULT '18000101',
    YearID            NVARCHAR(20)   NULL,             -- e.g. '20242025'
    UserAutoID        NVARCHAR(50)   NULL,
    IsDeleted         BIT            NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblStockAudit (
    StockAuditAutoID   NVARCHAR(50)   NOT NULL PRIMARY KEY,
    BatchAutoID        NVARCHAR(50)   NULL,
    DestinationAutoID  NVARCHAR(50)   NULL,           -- always '0'
    SourceAutoID       NVARCHAR(50)   NULL,
    ItemMAutoID        NVARCHAR(50)   NULL,
    SubItemID          INT            NOT NULL DEFAULT 0,
    ItemName           NVARCHAR(300)  NULL,
    ItemCategoryID     INT            NULL,
    ItemGroupID        INT            NULL,
    ItemSubGroupID     INT            NULL,
    StockAuditDate     DATETIME       NULL,
    ClosingBalance     FLOAT          NULL DEFAULT 0,
    Usages             FLOAT          NULL DEFAULT 0,
    PhysicalStock      FLOAT          NULL DEFAULT 0,
    Consumption        FLOAT          NULL DEFAULT 0,
    Scrap              FLOAT          NULL DEFAULT 0,
    Suspense           FLOAT          NULL DEFAULT 0,
    CompanyID          NVARCHAR(50)   NULL,
    LocationID         NVARCHAR(50)   NULL,
    UserAutoID         NVARCHAR(50)   NULL,
    IsDeleted          BIT            NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblIngredientSetup (
    IngredientSetupAutoID    NVARCHAR(50)    NOT NULL PRIMARY KEY,
    ItemMAutoID              NVARCHAR(50)    NULL,
    ItemDAutoID              NVARCHAR(50)    NULL,
    SubItemID                INT             NOT NULL DEFAULT 0,
    ReferenceItemMAutoID     NVARCHAR(50)    NULL,
    ReferenceSubItemID       INT             NOT NULL DEFAULT 0,
    IngredientQuantity       FLOAT           NULL DEFAULT 0,
    UOMID                    INT             NULL,
    UnitPrice                FLOAT           NULL DEFAULT 0,   -- holds the line total
    AuthenticationSignature  NVARCHAR(4000)  NULL,
    IsDeleted                BIT             NOT NULL DEFAULT 0
);

-- ===================== POS-side tables (read / merged only) =====================
-- Invoice lines written by the POS program. No key column is referenced by this project;
-- Invoice30AutoID is an assumed surrogate key. Must NOT get LocationAutoID, ItemTypeID or
-- ItemMAutoID columns (they are used unqualified in joins with tblSection / tblItemM).
CREATE TABLE dbo.tblInvoice30 (
    Invoice30AutoID   NVARCHAR(50)   NOT NULL PRIMARY KEY,  -- assumed, not referenced
    SectionAutoID     NVARCHAR(50)   NULL,
    ItemAutoID        NVARCHAR(50)   NULL,                  -- = tblItemM.ItemMAutoID
    ItemDAutoID       NVARCHAR(50)   NULL,
    SubItemID         INT            NOT NULL DEFAULT 0,
    FullItemName      NVARCHAR(300)  NULL,
    ItemCode          NVARCHAR(50)   NULL,
    ItemQuantity      FLOAT          NULL DEFAULT 0,
    CheckInDateTime   DATETIME       NULL,
    PriceListTitleID  INT            NULL DEFAULT 0,
    InvoiceGroupID    INT            NULL,
    ItemCategoryID    INT            NULL,
    ItemGroupID       INT            NULL,
    ItemSubGroupID    INT            NULL,
    IsDeleted         BIT            NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblSection (
    SectionAutoID   NVARCHAR(50)  NOT NULL PRIMARY KEY,
    LocationAutoID  NVARCHAR(50)  NULL,
    PriceListID     INT           NULL DEFAULT 0,
    IsDeleted       BIT           NOT NULL DEFAULT 0
);

-- ===================== Settings =====================
CREATE TABLE dbo.tblSettingsG (
    SettingGAutoID                   NVARCHAR(50)    NOT NULL PRIMARY KEY,
    OutletID                         NVARCHAR(100)   NULL,
    OutletTitle                      NVARCHAR(200)   NULL,
    OutletAddress                    NVARCHAR(500)   NULL,
    FooterNote                       NVARCHAR(1000)  NULL,
    LicenseInfo                      NVARCHAR(4000)  NULL,
    DwellInnDatabase                 NVARCHAR(200)   NULL,
    InvoiceNumberStrategyID          INT             NULL DEFAULT 1,
    NetAmountRoundTypeID             INT             NULL DEFAULT 2,
    NetAmountRoundingDigits          INT             NULL DEFAULT 0,
    TaxAmountRoundingDigits          INT             NULL DEFAULT 2,
    CheckPermit                      BIT             NOT NULL DEFAULT 0,
    PermitRequiredGroupID            INT             NULL DEFAULT 999,
    AutoPermit                       BIT             NOT NULL DEFAULT 0,
    VATOnDiscountedAmount            BIT             NOT NULL DEFAULT 1,
    ServiceTaxOnDiscountedAmount     BIT             NOT NULL DEFAULT 1,
    ServiceChargeOnDiscountedAmount  BIT             NOT NULL DEFAULT 1,
    PrintTotallingSlip               BIT             NOT NULL DEFAULT 0,
    StopClockAtMidnight              BIT             NOT NULL DEFAULT 1,
    TimeUptoID1                      INT             NULL DEFAULT 7,
    TimeUptoID2                      INT             NULL DEFAULT 10,
    TimeUptoID3                      INT             NULL DEFAULT 13,
    TimeUptoID4                      INT             NULL DEFAULT 20,
    TimeUptoID5                      INT             NULL DEFAULT 24,
    IconSize                         FLOAT           NULL DEFAULT 36,
    ReportToEmailAddress             NVARCHAR(200)   NULL,
    ReportToMobileNumber             NVARCHAR(50)    NULL,
    ReportToServer                   NVARCHAR(200)   NULL,
    PrintNCOrderTicket               BIT             NOT NULL DEFAULT 1,
    AddItemOnEnter                   BIT             NOT NULL DEFAULT 1,
    CancelBatchOrderTicket           BIT             NOT NULL DEFAULT 1,
    SectionWiseMIS                   BIT             NOT NULL DEFAULT 0,
    IsDeleted                        BIT             NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblSettingsL (
    SettingLAutoID         NVARCHAR(50)   NOT NULL PRIMARY KEY,  -- the machine's MAC address / key, not a GUID
    ComputerName           NVARCHAR(100)  NULL,
    Sound                  BIT            NOT NULL DEFAULT 0,
    TouchScreenMode        BIT            NOT NULL DEFAULT 0,
    ShowCategory           BIT            NOT NULL DEFAULT 0,
    QuickPrint             BIT            NOT NULL DEFAULT 1,
    StartUpID              INT            NULL DEFAULT 1,
    DefaultItemQuantity    FLOAT          NULL DEFAULT 1,
    DefaultLocationAutoID  NVARCHAR(50)   NULL,                  -- 'PS' by default
    MyCheckSum             NVARCHAR(200)  NULL,
    BrowserPrinting        BIT            NOT NULL DEFAULT 0,
    ClassicSectionAutoID   NVARCHAR(50)   NULL,
    POSModeID              INT            NULL DEFAULT 0,
    IsDeleted              BIT            NOT NULL DEFAULT 0
);

-- ===================== Contacts (classes present, never instantiated by the forms) =====================
CREATE TABLE dbo.tblContactManager (
    ContactManagerAutoID     NVARCHAR(50)    NOT NULL PRIMARY KEY,
    MemberName               NVARCHAR(200)   NULL,
    Company                  NVARCHAR(200)   NULL,
    ContactTypeID            INT             NULL DEFAULT 0,
    Gender                   INT             NULL DEFAULT 0,
    ResidenceAddress         NVARCHAR(500)   NULL,
    ResidenceCity            NVARCHAR(100)   NULL,
    ResidenceState           NVARCHAR(100)   NULL,
    ResidenceZip             NVARCHAR(20)    NULL,
    ResidenceCountry         NVARCHAR(100)   NULL,
    ResidencePhone           NVARCHAR(50)    NULL,
    ResidenceFax             NVARCHAR(50)    NULL,
    ResidenceMobile          NVARCHAR(50)    NULL,
    ResidenceEmail           NVARCHAR(200)   NULL,
    MembershipNumber         NVARCHAR(50)    NULL,
    ContactRegistrationDate  DATETIME        NULL,
    MembershipExpiryDate     DATETIME        NULL,
    MembershipNarration      NVARCHAR(1000)  NULL,
    OpeningBalance           FLOAT           NULL DEFAULT 0,
    ClosingBalance           FLOAT           NULL DEFAULT 0,
    CreditLimit              FLOAT           NULL DEFAULT 0,
    StatusID                 INT             NULL DEFAULT 0,
    IsDeleted                BIT             NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblOccasion (
    OccasionAutoID        NVARCHAR(50)    NOT NULL PRIMARY KEY,
    ContactManagerAutoID  NVARCHAR(50)    NULL,
    OccasionTypeID        INT             NULL DEFAULT 0,
    OccasionTitle         NVARCHAR(200)   NULL,
    OccasionDescription   NVARCHAR(1000)  NULL,
    OccasionDateAndTime   DATETIME        NULL,
    OccasionTime          DATETIME        NULL,   -- UPDATE writes a bare 'HH:mm:ss' (src/Occasion.vb:135)
    IsDeleted             BIT             NOT NULL DEFAULT 0
);

-- ===================== Tables the library keeps (users, rights, access log, notes, vouchers, version) =====================
CREATE TABLE dbo.tblUserInfo (
    UserInfoAutoID  NVARCHAR(50)   NOT NULL PRIMARY KEY,
    UserName        NVARCHAR(100)  NOT NULL,
    UserTitle       NVARCHAR(200)  NULL,
    UserPassword    NVARCHAR(200)  NULL,
    IsAdmin         BIT            NOT NULL DEFAULT 0,
    IsSuperAdmin    BIT            NOT NULL DEFAULT 0,
    OrganizationID  NVARCHAR(50)   NULL,
    LocationID      NVARCHAR(50)   NULL,
    IsDeleted       BIT            NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblUserRights (
    UserRightAutoID  NVARCHAR(50)  NOT NULL PRIMARY KEY,
    UserInfoAutoID   NVARCHAR(50)  NULL,
    AccessRightID    INT           NOT NULL,
    IsDeleted        BIT           NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblAccessLog (
    AccessLogAutoID          NVARCHAR(50)   NOT NULL PRIMARY KEY,
    KeyID                    NVARCHAR(100)  NULL,
    UserInfoAutoID           NVARCHAR(50)   NULL,
    AuthenticationSignature  NVARCHAR(100)  NULL,
    LogDateTime              DATETIME       NULL
);

CREATE TABLE dbo.tblNotes (
    NoteAutoID      NVARCHAR(50)    NOT NULL PRIMARY KEY,
    KeyID           NVARCHAR(100)   NULL,
    NoteTitle       NVARCHAR(200)   NULL,
    NoteText        NVARCHAR(4000)  NULL,
    UserInfoAutoID  NVARCHAR(50)    NULL,
    LastUpdated     DATETIME        NULL
);

CREATE TABLE dbo.tblVouchers (
    VoucherAutoID         NVARCHAR(50)   NOT NULL PRIMARY KEY,
    VoucherID             INT            IDENTITY(1,1) NOT NULL,
    ContactManagerAutoID  NVARCHAR(50)   NULL,
    YearID                NVARCHAR(20)   NULL,
    VoucherTypeID         INT            NULL,
    VoucherTagID          INT            NULL,
    PayModeID             INT            NULL,
    VoucherDate           DATETIME       NULL,
    Amount                FLOAT          NULL,
    Narration             NVARCHAR(500)  NULL,
    LinkedVoucherID       INT            NULL,
    ControlReferenceID    NVARCHAR(50)   NULL,
    UserInfoAutoID        NVARCHAR(50)   NULL,
    IsDeleted             BIT            NOT NULL DEFAULT 0
);

CREATE TABLE dbo.tblVersion (
    VersionAutoID       INT            IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ApplicationVersion  NVARCHAR(50)   NULL,
    UpdatedOn           DATETIME       NULL
);
GO

-- ===================== View =====================
-- Items with their sub-item rows; FullItemName adds the sub-item's name (prompt 2005) in brackets.
CREATE VIEW dbo.viewItemINV AS
  SELECT d.ItemDAutoID, d.ItemMAutoID, d.SubItemID, d.PriceListTitleID, d.ItemCode, d.Amount,
         d.FoodCost, d.Margin, d.ShelfLife, d.IsFavorite, m.ItemName, m.ItemTypeID,
         m.ItemCategoryID, m.ItemGroupID, m.ItemSubGroupID, p.PromptTag AS SubItem,
         m.ItemName + ISNULL(' (' + p.PromptTag + ')', '') AS FullItemName
  FROM dbo.tblItemD d
    INNER JOIN dbo.tblItemM m ON m.ItemMAutoID = d.ItemMAutoID
    LEFT JOIN dbo.ST_Prompts p ON p.PromptSeparator = 2005 AND p.PromptValue = d.SubItemID AND d.SubItemID <> 0
  WHERE d.IsDeleted = 0 AND m.IsDeleted = 0;
GO
