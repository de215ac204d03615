-- Stand-in data (BCSqlServer): BCCommonUI's tables, with the columns its callers read and write.

-- Firms (O0000100, core table Firms) and their sub-objects.
ALTER TABLE [Firms] ADD COLUMN [ParentCode] nvarchar(50);
ALTER TABLE [Firms] ADD COLUMN [EnsCode] nvarchar(50);
-- Bank accounts (O0000500) of firms and persons: FOIDR is the owner's OIDR.
CREATE TABLE [Accounts] ([ID] INTEGER PRIMARY KEY, [FirmID] int, [FOIDR] nvarchar(20), [BankID] int,
  [AccountNumber] nvarchar(50), [MainAccountFlag] bit DEFAULT 0, [rowguid] uniqueidentifier);
-- Addresses (O0002000), contacts (O0002100) with phones and e-mails, servers = responsible managers (O0002400),
-- activities (O0002500), info notes.
CREATE TABLE [FirmAddresses] ([ID] INTEGER PRIMARY KEY, [FirmID] int NOT NULL, [AddressType] nvarchar(50), [Region] nvarchar(100),
  [PostCode] nvarchar(20), [Street] nvarchar(200), [Bilding] nvarchar(20), [Room] nvarchar(20), [Phone] nvarchar(50),
  [Fax] nvarchar(50), [EMail] nvarchar(100), [FlagMain] bit DEFAULT 0);
CREATE TABLE [FirmContacts] ([ID] INTEGER PRIMARY KEY, [FirmID] int NOT NULL, [Name] nvarchar(50), [LastName] nvarchar(50),
  [BirthDate] datetime, [PersonalTitleID] int, [Role] nvarchar(100), [Phone] nvarchar(50), [Fax] nvarchar(50),
  [Email] nvarchar(100), [Note] nvarchar(500), [FlagMain] bit DEFAULT 0);
CREATE TABLE [FirmContactPhones] ([ID] INTEGER PRIMARY KEY, [FirmContactID] int, [Phone] nvarchar(50), [IsPrivate] bit DEFAULT 0);
CREATE TABLE [FirmContactEmails] ([ID] INTEGER PRIMARY KEY, [FirmContactID] int, [Email] nvarchar(100), [IsPrivate] bit DEFAULT 0);
CREATE TABLE [FirmServers] ([ID] INTEGER PRIMARY KEY, [FirmID] int NOT NULL, [UserID] int, [Name] nvarchar(100));
CREATE TABLE [FirmActivities] ([ID] INTEGER PRIMARY KEY, [FirmID] int NOT NULL, [Name] nvarchar(200));
CREATE TABLE [FirmInfo] ([ID] INTEGER PRIMARY KEY, [FirmID] int NOT NULL, [Info] nvarchar(1000), [DateFrom] datetime,
  [DateTo] datetime, [UserID] int, [Priority] int DEFAULT 1, [Color] int, [BColor] int);
-- Where each document of a firm or person is delivered (EmailSendingUIO O0002700 GetDocumentDeliveries; saved as a table).
CREATE TABLE [DocumentDeliveries] ([ID] INTEGER PRIMARY KEY, [OwnerOIDR] nvarchar(20) NOT NULL, [DocumentName] nvarchar(100),
  [DocymentDeliveryTypeName] nvarchar(50), [Email] nvarchar(100), [Country] nvarchar(100), [City] nvarchar(100), [Street] nvarchar(200));

-- Banks (O0000300).
CREATE TABLE [Banks] ([ID] INTEGER PRIMARY KEY, [Name] nvarchar(200) COLLATE NOCASE, [Code] nvarchar(20), [SWIFT] nvarchar(20),
  [Country] nvarchar(100), [City] nvarchar(100), [Street] nvarchar(200), [Active] int DEFAULT 1);

-- References (O00016xx): each kind of reference is an object of its own (ReferenceUIO with that OID) with its own
-- table of ID, ParentID, GroupFlag, Code, Name (+ its own columns). BC_ReferenceKinds lists the kinds under the
-- References catalogue (DO0001600_GetBCObjectList); Settings may hold ReadOnly / GroupsDisabled.
CREATE TABLE [BC_ReferenceKinds] ([OID] nvarchar(8) NOT NULL PRIMARY KEY, [Name] nvarchar(100), [Settings] nvarchar(100),
  [SortOrder] int);
CREATE TABLE [BRDestinations] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(100) COLLATE NOCASE);
CREATE TABLE [Locations] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(100) COLLATE NOCASE, [ParentCode] nvarchar(20));
CREATE TABLE [Measures] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(50) COLLATE NOCASE, [ParentCode] nvarchar(20));
CREATE TABLE [AdditionalDestinations] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Code] nvarchar(20), [Name] nvarchar(200) COLLATE NOCASE, [ParentCode] nvarchar(20));
-- A destination's bookkeeping templates per document group (AdditionalDestinationView, SaveBRTemplate); the templates
-- (O0201600) and document groups (O1000200) are BookkeepUI's and TradeUI's.
CREATE TABLE [AdditionalDestinationTemplates] ([ID] INTEGER PRIMARY KEY, [AdditionalDestinationID] int NOT NULL,
  [BRTemplateID] int, [DocumentGroupID] int);
CREATE TABLE [PersonalTitles] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(200) COLLATE NOCASE, [ParentCode] nvarchar(20));
-- Documents a title needs (frmPersonalTitles / frmPersonalTitleDocument; saved as table PersonalTitleDocuments).
CREATE TABLE [PersonalTitleDocuments] ([ID] INTEGER PRIMARY KEY, [PersonalTitleID] int NOT NULL, [PersonalDocumentTypeID] int,
  [Note] nvarchar(500), [ValidTo] datetime, [DocumentName] nvarchar(260), [Content] varbinary, [UserName] nvarchar(128),
  [UserOIDR] nvarchar(20), [UpdateDate] datetime);
CREATE TABLE [PersonalDocumentTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Code] nvarchar(20), [Name] nvarchar(100) COLLATE NOCASE, [ParentCode] nvarchar(20), [IsRequiredSignature] bit DEFAULT 0);
CREATE TABLE [VATTariffs] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(100) COLLATE NOCASE, [ParentCode] nvarchar(20), [Value] decimal(5,2), [DateFrom] datetime);
CREATE TABLE [GoodPackCategories] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Code] nvarchar(20), [Name] nvarchar(100) COLLATE NOCASE, [ParentCode] nvarchar(20));
CREATE TABLE [GoodPackTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Code] nvarchar(20), [Name] nvarchar(100) COLLATE NOCASE, [ParentCode] nvarchar(20));
-- Address types (O0001622), which a person's address takes (UserAddresses.AddressTypeID, PersonalAddressView).
CREATE TABLE [FirmAddressTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Code] nvarchar(20), [Name] nvarchar(100) COLLATE NOCASE, [ParentCode] nvarchar(20));

-- Currencies (O0002200, core table Currencies): the card's fields and words for sums; day rates (table DayRate, saved
-- by CurrencyView / CurrencyRateView): Rate in LTL times, currencyRate per base currency.
ALTER TABLE [Currencies] ADD COLUMN [Active] int DEFAULT 1;
ALTER TABLE [Currencies] ADD COLUMN [BaseCurrency] int DEFAULT 0;
ALTER TABLE [Currencies] ADD COLUMN [State] nvarchar(100);
ALTER TABLE [Currencies] ADD COLUMN [FixedRate] decimal(18,9) DEFAULT 0;
ALTER TABLE [Currencies] ADD COLUMN [FixedCurrencyRate] decimal(18,9) DEFAULT 0;
ALTER TABLE [Currencies] ADD COLUMN [RateEURO] decimal(18,9) DEFAULT 0;
ALTER TABLE [Currencies] ADD COLUMN [GenderCurr] int DEFAULT 0;
ALTER TABLE [Currencies] ADD COLUMN [OneCurr] nvarchar(50);
ALTER TABLE [Currencies] ADD COLUMN [TwoCurr] nvarchar(50);
ALTER TABLE [Currencies] ADD COLUMN [TenCurr] nvarchar(50);
ALTER TABLE [Currencies] ADD COLUMN [GenderSmall] int DEFAULT 0;
ALTER TABLE [Currencies] ADD COLUMN [OneSmall] nvarchar(50);
ALTER TABLE [Currencies] ADD COLUMN [TwoSmall] nvarchar(50);
ALTER TABLE [Currencies] ADD COLUMN [TenSmall] nvarchar(50);
CREATE TABLE [DayRate] ([ID] INTEGER PRIMARY KEY, [CurrencyID] int NOT NULL REFERENCES [Currencies] ([ID]), [DateD] datetime NOT NULL,
  [Rate] decimal(18,9), [currencyRate] decimal(18,9), UNIQUE ([CurrencyID], [DateD]));

-- Goods and services (O0000200) with measures (O0000400), prices (O0000600), minimal amounts (O0000700) and packs
-- (O0001000). Units (Measures), price types and pack categories/types are references.
CREATE TABLE [Goods] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(50),
  [Name] nvarchar(200) COLLATE NOCASE, [ParentCode] nvarchar(50), [Active] int DEFAULT 1, [MeasureID] int, [CurrencyID] int,
  [Price] decimal(18,6) DEFAULT 0, [PriceWithVAT] bit DEFAULT 0, [VAT] decimal(5,2), [VATIndication] bit DEFAULT 1,
  [AmountPrecision] int DEFAULT 0, [WithRest] int DEFAULT 1, [WithItems] int DEFAULT 0, [Garanty] nvarchar(50),
  [Cost] decimal(18,6), [Comment] nvarchar(500), [CreatedByUser] nvarchar(100), [CreationDate] datetime,
  [UpdatedByUser] nvarchar(100), [UpdateDate] datetime);
CREATE TABLE [GoodMeasures] ([ID] INTEGER PRIMARY KEY, [GoodID] int NOT NULL, [MeasureID] int NOT NULL, [Price] decimal(18,6),
  [Scale] decimal(18,6) DEFAULT 1, [Scale2] decimal(18,6) DEFAULT 1);
CREATE TABLE [GoodPrices] ([ID] INTEGER PRIMARY KEY, [GoodID] int NOT NULL, [PriceTypeName] nvarchar(100), [CurrencyID] int,
  [Price] decimal(18,6), [FirmID] int, [ContractGUID] uniqueidentifier, [GoodPriceTypeID] int, [FCurrencyID] int, [WithRest] int,
  [Code] nvarchar(50), [Description] nvarchar(200), [GUID] uniqueidentifier);
CREATE TABLE [GoodPriceTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(100) COLLATE NOCASE);
CREATE TABLE [GoodMinAmounts] ([ID] INTEGER PRIMARY KEY, [GoodID] int NOT NULL, [MinAmount] decimal(18,6), [Location] nvarchar(100));
CREATE TABLE [GoodPacks] ([ID] INTEGER PRIMARY KEY, [GoodID] int NOT NULL, [GoodPackCategoryID] int, [GoodPackTypeID] int,
  [Weight] decimal(18,3), [ValidFrom] datetime, [ValidTo] datetime, [CreateDate] datetime);
-- The good's (or group's) BR templates (O0000800) by stock template kind (O0001613; Code SALE, COST or PURCHASE, which a
-- document's BR operation asks for), over BookkeepUI's templates; the template in effect is its own, else its nearest group's.
CREATE TABLE [GoodBRTemplateTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(100) COLLATE NOCASE);
CREATE TABLE [GoodBRTemplates] ([ID] INTEGER PRIMARY KEY, [GoodID] int NOT NULL, [GoodBRTemplateTypeID] int NOT NULL, [BRTemplateID] int);
-- (Its GoodID comes from Goods, not from the CTE: a result column that comes from a CTE fails in the stand-in, see its README.)
CREATE VIEW [GoodBRTemplatesInEffect] AS
WITH RECURSIVE up([GoodID], [OwnerID], [Depth]) AS (SELECT [ID], [ID], 0 FROM [Goods]
  UNION ALL SELECT up.[GoodID], g.[ParentID], up.[Depth] + 1 FROM up JOIN [Goods] g ON g.[ID] = up.[OwnerID] WHERE g.[ParentID] <> 0)
SELECT g.[ID] AS [GoodID], t.[GoodBRTemplateTypeID], t.[ID], t.[BRTemplateID], min(up.[Depth]) AS [Depth]
FROM up JOIN [Goods] g ON g.[ID] = up.[GoodID] JOIN [GoodBRTemplates] t ON t.[GoodID] = up.[OwnerID] GROUP BY g.[ID], t.[GoodBRTemplateTypeID];

-- Application settings: objects O0001801 (system), O0001802 (goods), O0001803 (trade) of AdministrationUIO, one row
-- each (ApplicationSettings.Settings("O00018021").Item("StructuredCode") etc.; frmAppSetting edits them in a BCGrid).
CREATE TABLE [AppSettingsSystem] ([ID] INTEGER PRIMARY KEY, [FirmName] nvarchar(200));
CREATE TABLE [AppSettingsGoods] ([ID] INTEGER PRIMARY KEY, [StructuredCode] bit NOT NULL DEFAULT 0);
CREATE TABLE [AppSettingsTrade] ([ID] INTEGER PRIMARY KEY, [SupplierDisplayingLimitation] bit NOT NULL DEFAULT 0);

-- Users / staff (O0001401, core table Users; staff without a log-in have no LoginName; PersonalUI's tables.sql adds
-- the tree columns ParentID, GroupFlag, ParentCode, Active, OType, PermanentResidenceIndetification) and persons (O0001402)
-- with their addresses (O0002600, User02ID = the person's ID). Bank accounts and cards are Accounts rows (FOIDR = the owner).
ALTER TABLE [Users] ADD COLUMN [CreatedByUser] nvarchar(100);
ALTER TABLE [Users] ADD COLUMN [CreationDate] datetime;
ALTER TABLE [Users] ADD COLUMN [UpdatedByUser] nvarchar(100);
ALTER TABLE [Users] ADD COLUMN [UpdateDate] datetime;
CREATE TABLE [Persons] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [ParentCode] nvarchar(50),
  [Name] nvarchar(50) COLLATE NOCASE, [LastName] nvarchar(50) COLLATE NOCASE, [PersCode] nvarchar(20), [Active] int DEFAULT 1,
  [PermanentResidenceIndetification] int DEFAULT 1, [Phone] nvarchar(50), [EMail] nvarchar(100), [CreatedByUser] nvarchar(100),
  [CreationDate] datetime, [UpdatedByUser] nvarchar(100), [UpdateDate] datetime);
CREATE TABLE [UserAddresses] ([ID] INTEGER PRIMARY KEY, [User02ID] int NOT NULL, [AddressTypeID] int, [Region] nvarchar(100),
  [PostCode] nvarchar(20), [Street] nvarchar(200), [Building] nvarchar(20), [Room] nvarchar(20), [Phone] nvarchar(50),
  [Fax] nvarchar(50), [EMail] nvarchar(100), [FlagMain] bit DEFAULT 0);
ALTER TABLE [Accounts] ADD COLUMN [CardType] nvarchar(50);
ALTER TABLE [Accounts] ADD COLUMN [CardNumber] nvarchar(50);
ALTER TABLE [Accounts] ADD COLUMN [ValidFrom] datetime;
ALTER TABLE [Accounts] ADD COLUMN [ValidTo] datetime;

-- Security: roles (ParentID 0) and their users (ParentID = the role; UserID = the employee, O0001401), object
-- O0001500; the components whose permissions are set (O0000900; Type: 0 component (a folder is one: a layout), 1 object,
-- 2 command, 3 reports, 4 public). Permissions themselves are the core's BC_Permissions (UserName = a role's or user's name).
CREATE TABLE [SecUsers] ([ID] INTEGER PRIMARY KEY, [ParentID] int NOT NULL DEFAULT 0, [Name] nvarchar(128) NOT NULL COLLATE NOCASE UNIQUE,
  [UserID] int);
CREATE TABLE [BC_Components] ([ID] INTEGER PRIMARY KEY, [ParentID] int NOT NULL DEFAULT 0, [ComponentID] nvarchar(128) COLLATE NOCASE,
  [Name] nvarchar(200), [Type] int NOT NULL DEFAULT 1, [Icon] nvarchar(50), [SortOrder] int);

-- Periodic database procedures (PeriodicalActionsView; saved as table BC_ScheduledJobs) and their error history;
-- the scheduler's on/off state (GetServiceBrokerState). The view reads them through the system settings node O0001801.
CREATE TABLE [BC_ScheduledJobs] ([ID] INTEGER PRIMARY KEY, [Name] nvarchar(100), [Description] nvarchar(500), [ProcedureName] nvarchar(128),
  [IsEnabled] bit NOT NULL DEFAULT 0, [FirstRunOn] datetime, [IsRepeatable] bit NOT NULL DEFAULT 0, [NextRunOn] datetime,
  [LastStartOn] datetime, [LastRunOn] datetime, [LastRunOK] bit);
CREATE TABLE [BC_ScheduledJobsHistory] ([ID] INTEGER PRIMARY KEY, [ScheduledJobID] int NOT NULL, [ErrorDate] datetime,
  [ErrorNumber] int, [ErrorLine] int, [ErrorMessage] nvarchar(2000));
CREATE TABLE [BC_ServiceState] ([ID] INTEGER PRIMARY KEY, [State] bit NOT NULL DEFAULT 1);

-- Database backups (SQLRunnerUIO lists them under the backups node; BackUpDB writes one).
CREATE TABLE [BC_Backups] ([ID] INTEGER PRIMARY KEY, [FileName] nvarchar(260) NOT NULL, [DateD] datetime, [IsValid] int DEFAULT 1);

-- Document templates and documents made from them (O0005000, ExportUIO): groups and items; TYPE is TEMPL/DOC plus
-- WORD/EXCEL/RTF/WRITER, FOID the object kind they print (FOIDR the object a document was made for), ImageContent the file.
CREATE TABLE [ExportDocuments] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [ParentCode] nvarchar(50), [Name] nvarchar(200) COLLATE NOCASE, [TYPE] nvarchar(20), [FOID] nvarchar(8), [FOIDR] nvarchar(30),
  [Content] ntext, [ImageContent] varbinary, [CreatedByUser] nvarchar(100), [CreationDate] datetime,
  [UpdatedByUser] nvarchar(100), [UpdateDate] datetime);

-- The e-mail sending centre's register of sent documents (UID = the document's key within its extender, e.g. a payer's
-- OIDR) and the clients whose sending is blocked (RenterUI's clients).
CREATE TABLE [BC_EMailRegistry] ([ID] INTEGER PRIMARY KEY, [UID] nvarchar(100) NOT NULL, [UID_ID] int, [ExtenderOID] nvarchar(8),
  [SentDate] datetime, [UserID] int, [SumA] decimal(18,2), [Param1] nvarchar(100), [Param2] nvarchar(100));
CREATE TABLE [BC_EMailBlocking] ([RenterClientID] INTEGER PRIMARY KEY, [BlockDate] nvarchar(30), [BlockByUser] nvarchar(100));
