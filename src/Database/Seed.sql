-- QuareVik seed rows, T-SQL (Microsoft SQL Server): the rows the code assumes exist, loaded once
-- after Schema.sql into a new database.

-- Base price list: PriceListTitleID 0 is the list every item row starts on.
SET IDENTITY_INSERT dbo.tblPriceList ON;
INSERT INTO dbo.tblPriceList (PriceListAutoID, PriceListTitleID, PriceListTitle, ActivationDate, ExpiryDate,
    StartTime, EndTime, WeekDays, IsDefault, IsForce, IsPause, IsSystemDefined, IsDeleted)
VALUES ('6f1c2a4e-0000-4000-8000-000000000000', 0, 'Default', '01 Jan 2000', '31 Dec 2099',
    '01 Jan 2000 00:00', '01 Jan 2000 23:59', '1111111', 1, 0, 0, 1, 0);
SET IDENTITY_INSERT dbo.tblPriceList OFF;

-- The default unit (one ST_UOM row must have IsDefault=1).
INSERT INTO dbo.ST_UOM (UOMTitle, UOMType, UOMParentTitle, ConversionRatio, IsDefault, IsAvailable, IsDeleted)
VALUES ('Unit', 'Quantity', 'Unit', 1, 1, 1, 0);

-- Location 'PS': the default location of settings and items.
INSERT INTO dbo.tblLocation (LocationAutoID, LocationType, LocationCategoryID, LocationTitle, Description, IsSystemDefined, IsDeleted)
VALUES ('PS', 'Main Store', 0, 'Main Store', 'Default location', 1, 0);

-- The global settings row, with the defaults of GlobalSettings.ResetValues.
INSERT INTO dbo.tblSettingsG (SettingGAutoID, OutletID, OutletTitle, InvoiceNumberStrategyID, NetAmountRoundTypeID,
    NetAmountRoundingDigits, TaxAmountRoundingDigits, CheckPermit, PermitRequiredGroupID, AutoPermit,
    VATOnDiscountedAmount, ServiceTaxOnDiscountedAmount, ServiceChargeOnDiscountedAmount, PrintTotallingSlip,
    StopClockAtMidnight, TimeUptoID1, TimeUptoID2, TimeUptoID3, TimeUptoID4, TimeUptoID5, IconSize,
    PrintNCOrderTicket, AddItemOnEnter, CancelBatchOrderTicket, SectionWiseMIS, IsDeleted)
VALUES ('3b9d7c10-0000-4000-8000-000000000000', '1', 'QuareVik', 1, 2, 0, 2, 0, 999, 0,
    1, 1, 1, 0, 1, 7, 10, 13, 20, 24, 36, 1, 1, 1, 0, 0);

-- The administrator.
INSERT INTO dbo.tblUserInfo (UserInfoAutoID, UserName, UserTitle, UserPassword, IsAdmin, IsSuperAdmin, OrganizationID, LocationID, IsDeleted)
VALUES ('ADMIN', 'admin', 'Administrator', 'admin', 1, 1, '1', 'PS', 0);

-- Code lists from src/AppEnums.vb that screens list and no screen creates.
-- 2030 item types (ITEM_TYPE)
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2030, 0, 'Available For Sale (In-house)', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2030, 1, 'Available For Sale (Trading)', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2030, 2, 'Available For Sale (Service)', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2030, 3, 'Raw Material (BOM)', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2030, 4, 'Raw Material (Ingredient)', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2030, 5, 'Self Consumables', 0);
-- 2002 item groups and the invoice groups: an item is saved with one of each, and no screen makes them
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2002, 1, 'General', 0);
INSERT INTO dbo.ST_InvoiceGroup (InvoiceGroupID, InvoiceGroupTitle, IsDeleted) VALUES (1, 'General', 0);
-- 2005 sub items: 0 is an item's own row, which the item screen selects first
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2005, 0, 'Regular', 0);
-- 2040 location categories (LOCATION_CATEGORY)
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2040, 0, 'Warehouse / Godown', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2040, 1, 'POS', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2040, 2, 'Scrap / Disposal', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2040, 3, 'Preparation / Manufacturing', 0);
-- 2053 stock statements (STOCK_STATEMENT)
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2053, 1, 'Stock Statement', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2053, 2, 'Item Out Of Stock', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2053, 3, 'Excess Stock', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2053, 4, 'Below Reorder Level', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2053, 5, 'Below Minimum Level', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2053, 6, 'Below Buffer Level', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2053, 7, 'Non Moving', 0);
-- 2054 purchase prices (PURCHASE_PRICE)
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2054, 0, 'Last Purchase Price', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2054, 1, 'Fifteen Days Average Purchase Price', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2054, 2, 'Monthly Average Purchase Price', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2054, 3, 'Quarterly Average Purchase Price', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2054, 4, 'Half Yearly Average Purchase Price', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2054, 5, 'Yearly Average Purchase Price', 0);
-- 2055 stock transfer note types (STN_TYPE)
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2055, 0, 'Stock Transfer', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2055, 1, 'Stock Transfer Return', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2055, 51, 'Consumption', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2055, 52, 'Disposal / Scrap', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2055, 501, 'Auto Consumption', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2055, 502, 'Auto Disposal / Scrap', 0);
INSERT INTO dbo.ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2055, 503, 'Auto Suspense', 0);
-- Taxes a purchase chooses from (frmTax): one VAT (TAX_GROUP.VAT = 1) and one service tax (TAX_GROUP.ST = 2)
INSERT INTO dbo.ST_Tax (TaxAutoID, TaxID, TaxGroupID, TaxTitle, TaxValue, IsDeleted) VALUES ('VAT', 1, 1, 'VAT', 0, 0);
INSERT INTO dbo.ST_Tax (TaxAutoID, TaxID, TaxGroupID, TaxTitle, TaxValue, IsDeleted) VALUES ('ST', 2, 2, 'Service Tax', 0, 0);
