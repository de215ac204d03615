-- Stand-in data (BCSqlServer): TradeUI's tables, with the columns its callers read and write.

-- References of the trade: document types (O0001602, Code = the type the documents are made of), discount types
-- (O0001610, with their default percent), BR template kinds of a finance group (O0001612).
CREATE TABLE [DocumentTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(100) COLLATE NOCASE, [ParentCode] nvarchar(20));
CREATE TABLE [DiscountTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(100) COLLATE NOCASE, [ParentCode] nvarchar(20), [Percent] decimal(9,4) DEFAULT 0, [SumFrom] decimal(18,2) DEFAULT 0,
  [SumTo] decimal(18,2) DEFAULT 0);
CREATE TABLE [DocumentBRTemplateTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(100) COLLATE NOCASE, [ParentCode] nvarchar(20));
-- The BR lines a document makes (TAG the kind of line, FGUID the goods line it is made of).
ALTER TABLE [BR] ADD COLUMN [TAG] nvarchar(20);
ALTER TABLE [BR] ADD COLUMN [FGUID] uniqueidentifier;

-- Document groups (O1000200): common groups (GroupFlag 1, OType GroupGROUP; int: the UIO compares it with 1) hold
-- groups; document groups (OType Group) hold the documents of their type, with VAT, numbering (AN*), series, finance group (BROperGroupID), warehouse, print template.
CREATE TABLE [DocumentGroups] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [ParentCode] nvarchar(20), [OType] nvarchar(20), [Name] nvarchar(100) COLLATE NOCASE, [DocumentTypeID] int,
  [VATIndication] bit DEFAULT 0, [VATFactor] decimal(5,2) DEFAULT 0, [VATRegisterIndication] int DEFAULT 0, [RestoringSign] int DEFAULT 1,
  [ANMask] nvarchar(100), [ANPrefix] nvarchar(20), [ANGroupBy] int DEFAULT 0, [ANCycle] int DEFAULT 0, [ANMinimal] int DEFAULT 0,
  [ANTemplate] nvarchar(20), [ANDateFrom] datetime, [ANDateFormat] nvarchar(20), [ANUserPrefInSN] bit DEFAULT 0,
  [SerijaIndication] bit DEFAULT 0, [Serija] nvarchar(20), [BROperGroupID] int, [LocationID] int, [TargetLocationID] int,
  [RoundSum] bit, [GoodsSortOrder] bit, [DocumentExportTemplateOIDR] nvarchar(20), [DocumentExportTemplatesGroupOIDR] nvarchar(20));
-- A group's BR templates by kind (ucBRTemplates on the group card: section = the group's OIDR, tag = the document type).
CREATE TABLE [DocumentGroupTemplateSets] ([ID] INTEGER PRIMARY KEY, [TemplateSection] nvarchar(20), [TemplateTag] nvarchar(20),
  [Code] nvarchar(20), [BRTemplateID] int);

-- Document properties (O1000500) of a property type (INFO text, PAYCASH cash document, ...) and the groups they belong to.
CREATE TABLE [DocumentPropertyTypes] ([ID] INTEGER PRIMARY KEY, [Code] nvarchar(20), [Name] nvarchar(100));
CREATE TABLE [DocumentProperties] ([ID] INTEGER PRIMARY KEY, [DocumentPropertyTypeID] int NOT NULL, [Name] nvarchar(100) COLLATE NOCASE,
  [FixedValue] nvarchar(1000), [Footer] int DEFAULT 0, [SortOrder] int DEFAULT 0);
CREATE TABLE [DocumentGroupProperties] ([ID] INTEGER PRIMARY KEY, [DocumentGroupID] int NOT NULL, [DocumentPropertyID] int NOT NULL);

-- Trade documents (O1000100): the header, its goods lines (Purchases for orders, purchases and returns of sales;
-- Sales for offers, sales and returns of purchases; a sale line names the purchase it takes stock from; a Purchases line's
-- PriceSale is the goods dialog's sale price, the price a return of a sale pays back), the S/N items of sale lines and the
-- document's property values.
CREATE TABLE [Documents] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [DocumentGroupID] int, [OType] nvarchar(20),
  [DocumentTypeCode] nvarchar(20), [Date] datetime, [PayDate] datetime, [ManagerID] int, [AddresseeOIDR] nvarchar(20),
  [CurrencyID] int, [CurrencyRate] decimal(18,9) DEFAULT 0, [CurrencyRateEUR] decimal(18,9) DEFAULT 0,
  [VATFactor] decimal(5,2), [VATDifference] decimal(18,2) DEFAULT 0, [Serija] nvarchar(20), [Number] nvarchar(50) COLLATE NOCASE,
  [AutoNumber] int, [ANGroupBy] int, [Info] nvarchar(1000) COLLATE NOCASE, [RestoringSign] int DEFAULT 1, [sp] int,
  [BROperGUID] uniqueidentifier, [LocationID] int, [CreatedByUserName] nvarchar(100), [CreationDate] datetime);
CREATE TABLE [Purchases] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [DocumentGUID] uniqueidentifier, [GoodID] int,
  [MeasureID] int, [MeasureCode] nvarchar(20), [Amount] decimal(18,6) DEFAULT 0, [AmountMeasure] decimal(18,6) DEFAULT 0,
  [AmountFlag] int DEFAULT 0, [Price] decimal(18,6) DEFAULT 0, [DiscountFactor] decimal(9,4) DEFAULT 0, [VATFactor] decimal(5,2),
  [VATFlag] bit, [SumA] decimal(18,4), [CurrencyRate] decimal(18,9), [LocationID] int, [Comment] nvarchar(500),
  [TargetID] int, [UsedAmountMeasure] decimal(18,6), [SourceID] int, [PriceSale] decimal(18,6), [PriceSaleWithVAT] bit);
CREATE TABLE [Sales] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [DocumentGUID] uniqueidentifier, [GoodID] int,
  [MeasureID] int, [MeasureCode] nvarchar(20), [Amount] decimal(18,6) DEFAULT 0, [AmountMeasure] decimal(18,6) DEFAULT 0,
  [AmountFlag] int DEFAULT 0, [Price] decimal(18,6) DEFAULT 0, [DiscountFactor] decimal(9,4) DEFAULT 0, [VATFactor] decimal(5,2),
  [VATFlag] bit, [SumA] decimal(18,4), [CurrencyRate] decimal(18,9), [LocationID] int, [Comment] nvarchar(500),
  [TargetID] int, [UsedAmountMeasure] decimal(18,6), [SourceID] int, [PurchaseID] int, [PPrice] decimal(18,6), [PersonalID] int);
-- A line saved without a comment keeps an empty one (the print tags join good, comment and price as text).
CREATE TRIGGER [Purchases_Comment] AFTER INSERT ON [Purchases] WHEN NEW.[Comment] IS NULL
BEGIN UPDATE [Purchases] SET [Comment] = '' WHERE [ID] = NEW.[ID]; END;
CREATE TRIGGER [Sales_Comment] AFTER INSERT ON [Sales] WHEN NEW.[Comment] IS NULL
BEGIN UPDATE [Sales] SET [Comment] = '' WHERE [ID] = NEW.[ID]; END;
CREATE TABLE [SaleItems] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [SaleGUID] uniqueidentifier, [PurchaseItemID] int,
  [SerialNumber] nvarchar(100));
-- The buyer's contact persons of a sale line (GoodBuyerContactPersonsView; a line's responsible person is Sales.PersonalID).
CREATE TABLE [SalePersons] ([ID] INTEGER PRIMARY KEY, [SaleID] int NOT NULL, [FirmContactID] int);
CREATE TABLE [DocumentPropertyItems] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [DocumentGUID] uniqueidentifier,
  [DocumentPropertyID] int, [Info] nvarchar(1000), [sum] decimal(18,2) DEFAULT 0, [SumCurrency] decimal(18,2) DEFAULT 0);

-- Discounts (O1000600): a discount of a type for a firm and/or a good, its percent and the sum range it applies to.
CREATE TABLE [Discounts] ([ID] INTEGER PRIMARY KEY, [DiscountTypeID] int NOT NULL, [FirmID] int, [GoodID] int,
  [Percent] decimal(9,4) DEFAULT 0, [SumFrom] decimal(18,2) DEFAULT 0, [SumTo] decimal(18,2) DEFAULT 0, [Scale] decimal(18,6) DEFAULT 1);

-- The good card's fields that the goods dialogs read from a picked good: the amount a new line starts with and the
-- lowest price it may be sold at (none: no limit).
ALTER TABLE [Goods] ADD COLUMN [StandardSaleAmount] decimal(18,6);
ALTER TABLE [Goods] ADD COLUMN [MinPrice] decimal(18,6);
