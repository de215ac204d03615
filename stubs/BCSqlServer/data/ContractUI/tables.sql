-- Stand-in data (BCSqlServer): ContractUI's tables (contracts, their sides and statuses, contract types).
CREATE TABLE [ContractTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] bit DEFAULT 0, [OType] nvarchar(20),
  [Name] nvarchar(200) COLLATE NOCASE, [Description] ntext, [TemplateID] int, [DocumentExportTemplatesGroupOIDR] nvarchar(30),
  [DocumentExportGroupOIDR] nvarchar(30), [ANMask] nvarchar(100), [ANPrefix] nvarchar(50), [ANGroupBy] int DEFAULT 0,
  [ANCycle] int DEFAULT 0, [ANMinimal] int DEFAULT 0, [ANTemplate] nvarchar(100), [ANDateFormat] nvarchar(50));
CREATE TABLE [Contracts] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [ContractTypeID] int, [ContractNumber] nvarchar(50) COLLATE NOCASE,
  [ContractDate] datetime, [DateFrom] datetime, [DateTo] datetime, [ContractObject] nvarchar(500) COLLATE NOCASE, [State] int DEFAULT 0,
  [Fine] decimal(18,4) DEFAULT 0, [ContractSum] decimal(18,2) DEFAULT 0, [VATSum] decimal(18,2) DEFAULT 0, [CurrencyID] int,
  [AutoNumber] int, [ANGroupBy] int, [GroupID] int, [PaymentTemplateID] int, [WithRest] bit DEFAULT 0,
  [CreateUserID] int, [CreateDate] datetime, [UpdateUserID] int, [UpdateDate] datetime);
CREATE TABLE [ContractSides] ([ID] INTEGER PRIMARY KEY, [ContractGUID] uniqueidentifier, [Sign] int, [FOIDR] nvarchar(30),
  [Responsible] nvarchar(100), [ResponsibleOIDR] nvarchar(30));
CREATE TABLE [ContractStatuses] ([ID] INTEGER PRIMARY KEY, [ContractGUID] uniqueidentifier, [StatusID] int, [Date] datetime,
  [Comment] nvarchar(500), [UserID] int, [DateTo] datetime);
CREATE TABLE [ContractStatusTypes] ([ID] int, [Name] nvarchar(100));
CREATE TABLE [ContractExecutionPlans] ([ID] INTEGER PRIMARY KEY, [ContractGUID] uniqueidentifier, [Name] nvarchar(200), [Description] nvarchar(500),
  [PlanDateFrom] datetime, [PlanDateTo] datetime, [FactDateFrom] datetime, [FactDateTo] datetime, [UserID] int);
CREATE TABLE [ContractPaymentPlans] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [ContractGUID] uniqueidentifier, [PaymentDate] datetime,
  [PaymentSum] decimal(18,2), [CurrencyID] int, [PaymentDescription] nvarchar(500));
CREATE TABLE [ContractDiscounts] ([ID] INTEGER PRIMARY KEY, [ContractGUID] uniqueidentifier, [DiscountTypeID] int,
  [DiscountValue] decimal(18,4), [DiscountDescription] nvarchar(500));
CREATE TABLE [ContractImages] ([ID] INTEGER PRIMARY KEY, [ContractGUID] uniqueidentifier, [Name] nvarchar(260), [Description] nvarchar(500), [Content] image);
CREATE TABLE [ContractDocuments] ([ID] INTEGER PRIMARY KEY, [ContractGUID] uniqueidentifier, [OIDR] nvarchar(30), [Date] datetime, [DocGroupName] nvarchar(100));
-- The contract's texts are documents (ExportDocuments, FOIDR = the contract); TextDocuments only gives the save of that depended source its table.
CREATE TABLE [TextDocuments] ([ID] INTEGER PRIMARY KEY, [ContractGUID] uniqueidentifier, [Name] nvarchar(200), [CreateDate] datetime, [Creator] nvarchar(100),
  [UpdateDate] datetime, [Editor] nvarchar(100), [TemplateID] int, [Content] image);
