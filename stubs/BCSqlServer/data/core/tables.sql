-- Stand-in data (BCSqlServer): the core's tables, with the columns that the core's callers read and write.
-- Declared types are SQL Server's: they decide the TDS types the client sees. An INTEGER PRIMARY KEY column is an
-- identity int (the client leaves it out of INSERT and reads it back through SCOPE_IDENTITY()). SQLite takes no "(max)":
-- write ntext for nvarchar(max) and varbinary (no size) or image for varbinary(max).

-- Object headers: DO_GetHeader (OName, TName = the object's table) and "select * from ObjectsHeaders".
CREATE TABLE [ObjectsHeaders] ([OID] nvarchar(8) NOT NULL PRIMARY KEY, [OName] nvarchar(100), [TName] nvarchar(128));

-- Field descriptions that BCGrid lays out (BC_GetObjectStructureByOID).
CREATE TABLE [BC_ObjectStructure] ([ID] INTEGER PRIMARY KEY, [OID] nvarchar(8) NOT NULL, [Name] nvarchar(128),
  [Caption] nvarchar(100), [Visible] int, [SortOrder] int, [StandardFlag] int, [GroupFlag] int, [GroupCaption] nvarchar(100),
  [RelatedOID] nvarchar(8), [RelatedTable] nvarchar(128), [DateWithTime] bit, [Length] int);

CREATE TABLE [Currencies] ([ID] INTEGER PRIMARY KEY, [Code] nvarchar(3) NOT NULL, [Name] nvarchar(50));

-- Firms (object O0000100); IsMyFirm marks the firm the database is registered to (BC_A_GetAuthorizedFirm).
CREATE TABLE [Firms] ([ID] INTEGER PRIMARY KEY, [ParentID] int, [GroupFlag] int DEFAULT 0, [Name] nvarchar(200),
  [Code] nvarchar(50), [VATCode] nvarchar(50), [FirmType] nvarchar(50), [FirmTypeCode] nvarchar(10),
  [FirmRegistration] nvarchar(200), [Street] nvarchar(200), [NameRegion] nvarchar(100), [PostCode] nvarchar(20),
  [NameCountry] nvarchar(100), [Tel] nvarchar(50), [Fax] nvarchar(50), [email] nvarchar(100),
  [DirectorName] nvarchar(100), [DirectorTitle] nvarchar(100), [Financier] nvarchar(100), [FinancierTitle] nvarchar(100),
  [Cashier] nvarchar(100), [CashierTitle] nvarchar(100), [BaseCurrencyID] int REFERENCES [Currencies] ([ID]),
  [IsMyFirm] bit DEFAULT 0, [Active] int DEFAULT 1, [CreatedByUser] nvarchar(100), [CreationDate] datetime, [UpdatedByUser] nvarchar(100),
  [UpdateDate] datetime, [rowguid] uniqueidentifier);

-- Users (object O0001401); LoginName is the SQL log-in (DOMain_GetUserInfo). Every user has a GUID (newid() by default), which
-- the employee's extra charges (SalaryPersonalExtraCharges) are tied to.
CREATE TABLE [Users] ([ID] INTEGER PRIMARY KEY, [LoginName] nvarchar(128) COLLATE NOCASE UNIQUE,
  [Name] nvarchar(50), [LastName] nvarchar(50), [UsrTitle] nvarchar(100), [GUID] uniqueidentifier DEFAULT (newid()));

-- Component permissions of users other than SA (bit mask of BCSecurity: 1 select, 2 insert, 4 update, 8 delete, 16.. denies).
CREATE TABLE [BC_Permissions] ([ID] INTEGER PRIMARY KEY, [UserName] nvarchar(128) NOT NULL COLLATE NOCASE,
  [ComponentID] nvarchar(128) NOT NULL COLLATE NOCASE, [AccessDeny] tinyint NOT NULL DEFAULT 0, UNIQUE ([UserName], [ComponentID]));

-- Settings kept in the database (BCSettings with the global scope: DO0001800_*GlobalSettings).
CREATE TABLE [BC_GlobalSettings] ([Section] nvarchar(128) NOT NULL, [Key] nvarchar(128) NOT NULL, [Value] ntext,
  PRIMARY KEY ([Section], [Key]));

-- Each user's order of layouts (frmLayoutsOrder, BCMainUI.ReorderLayoutsByUserOrder).
CREATE TABLE [BCLayoutOrder] ([ID] INTEGER PRIMARY KEY, [UserID] int, [LayoutID] nvarchar(50), [SortOrder] int);

CREATE TABLE [BC_DBVersion] ([Upgrade] int NOT NULL, [SP] int NOT NULL);

-- Lithuanian texts for SQL error numbers (BC_GetError; the client shows the original message when there is none).
CREATE TABLE [BC_Errors] ([ErrCode] int NOT NULL PRIMARY KEY, [ErrDescriptionLT] nvarchar(1000));

-- Licensed components as the registration view lists them (BC_A_GetSystemComponents): the system parts the modules check
-- (BCMainUI.CheckAuthorization SystemID, SystemCode = the part); RunsCount 0 would mean registered, 1 is not registered.
CREATE TABLE [BC_SystemComponents] ([SystemID] nvarchar(10), [SystemName] nvarchar(100), [SystemComponentName] nvarchar(100),
  [RunsCount] int, [Type] int, [SystemCode] nvarchar(4));

-- Log-ins of the database's users besides the stand-in's own (BCSqlServer.ini User): added with a security user
-- (DO0001500_AddUser), their password set by ALTER LOGIN; NULL until one is set (no log-in with it yet).
CREATE TABLE [BC_Logins] ([Name] nvarchar(128) NOT NULL COLLATE NOCASE PRIMARY KEY, [Password] nvarchar(128));
