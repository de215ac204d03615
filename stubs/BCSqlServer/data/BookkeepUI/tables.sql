-- Stand-in data (BCSqlServer): BookkeepUI's tables, with the columns its callers read and write.

-- The user's own number prefix (BROperUIO.GetAutoNumber, BCFunctions.GetAutoNumberValue "UserPrefix").
ALTER TABLE [Users] ADD COLUMN [UserPref] nvarchar(10);

-- Operation groups (O0201400): common groups (GroupFlag 1) hold groups, operation groups hold the operations,
-- with their form type, series, numbering (AN*), templates and print settings.
CREATE TABLE [BROperGroups] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Name] nvarchar(100) COLLATE NOCASE, [OType] nvarchar(20), [Settings] nvarchar(50), [FormOID] nvarchar(8),
  [Parameters] nvarchar(200), [DefaultTemplateID] int DEFAULT 0, [BRTemplateID] int DEFAULT 0, [SerijaIndication] int DEFAULT 0,
  [Serija] nvarchar(20), [ANMask] nvarchar(100), [ANPrefix] nvarchar(20), [ANGroupBy] int DEFAULT 0, [ANCycle] int DEFAULT 0,
  [ANMinimal] int DEFAULT 0, [ANTemplate] nvarchar(20), [ANDateFrom] datetime, [ANDateFormat] nvarchar(20),
  [DocumentExportTemplatesGroupOIDR] nvarchar(20), [DocumentExportTemplateOIDR] nvarchar(20), [DocumentExportGroupOIDR] nvarchar(20));

-- BR operations (O0201500) and their BR lines with addressees (BRProperties) and currencies (BRCurrency);
-- FOIDR is the operation's form (a plain operation: O0201500).
CREATE TABLE [BROper] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [LockGUID] uniqueidentifier, [BROperGroupID] int,
  [FOIDR] nvarchar(20), [DateD] datetime, [Serija] nvarchar(20), [Number] nvarchar(50) COLLATE NOCASE, [AutoNumber] int,
  [Comment] nvarchar(500) COLLATE NOCASE, [VATRegisterIndication] bit DEFAULT 0, [CreatedByUserName] nvarchar(100),
  [CreatedByUserOIDR] nvarchar(20), [ChangedByUserName] nvarchar(100), [ChangedByUserOIDR] nvarchar(20),
  [CreationDate] datetime, [CorrectionDate] datetime);
CREATE TRIGGER [BROper_FOIDR] AFTER INSERT ON [BROper] WHEN NEW.[FOIDR] IS NULL
BEGIN UPDATE [BROper] SET [FOIDR] = 'O0201500' WHERE [ID] = NEW.[ID]; END;
CREATE TABLE [BR] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [BROperGUID] uniqueidentifier, [DateD] datetime,
  [AccountD] nvarchar(20), [AccountC] nvarchar(20), [SumA] decimal(18,2), [Info] nvarchar(500), [RestoringSign] int,
  [TradeOperationType] int, [VATTariff] decimal(18,2), [VATReversed] bit, [VATIndication] int, [VATFlag] int,
  [BRTemplateAccID] int, [BRTemplateOIDR] nvarchar(20), [CurrCodeD] nvarchar(3), [CurrCodeC] nvarchar(3),
  [CurrSumD] decimal(18,2), [CurrSumC] decimal(18,2), [CurrRateD] decimal(18,6), [CurrRateC] decimal(18,6),
  [CurrencyRateD] decimal(18,8), [CurrencyRateC] decimal(18,8));
CREATE TABLE [BRProperties] ([ID] INTEGER PRIMARY KEY, [BRGUID] uniqueidentifier, [FOIDR] nvarchar(20),
  [ShowString] nvarchar(200), [Sign] int);
CREATE TABLE [BRCurrency] ([ID] INTEGER PRIMARY KEY, [BRGUID] uniqueidentifier, [Sign] int, [FCurrencyCode] nvarchar(3),
  [SumCurr] decimal(18,2), [CurrencyRate] decimal(18,6), [BackCurrencyRate] decimal(18,6));
-- Payment plan of an operation (BROperPaymentPlan).
CREATE TABLE [BROperPaymentPlan] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [BROperGUID] uniqueidentifier,
  [DateTo] datetime, [SumA] decimal(18,2));
-- Comments offered for an operation (frmComments: GetCommentList).
CREATE TABLE [BRComments] ([ID] INTEGER PRIMARY KEY, [OID] nvarchar(8), [Name] nvarchar(500));

-- Chart of accounts (O0200400): classes (ParentID 0), accounts (GroupFlag 1) and sub-accounts; the property an
-- account has (BRAProperties: cash, bank, buyers ...).
CREATE TABLE [BRAccountPlan] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 1, [OType] nvarchar(20),
  [Account] nvarchar(20) COLLATE NOCASE, [Name] nvarchar(200) COLLATE NOCASE, [Type] nvarchar(1), [BRAPropertyID] int);
-- OType as the account pickers read it (frmConvert, Converting_AccountAccordanceView, frmPersonalSFSettings): 'Item' for a
-- sub-account (GroupFlag 0), the only kind they take, 'Group' for classes and accounts; the client saves none of its own.
CREATE TRIGGER [BRAccountPlan_OType] AFTER INSERT ON [BRAccountPlan] WHEN NEW.[OType] IS NULL
BEGIN UPDATE [BRAccountPlan] SET [OType] = CASE WHEN NEW.[GroupFlag] = 0 THEN 'Item' ELSE 'Group' END WHERE [ID] = NEW.[ID]; END;
CREATE TABLE [BRAProperties] ([ID] INTEGER PRIMARY KEY, [Code] nvarchar(20), [Name] nvarchar(100));

-- Operation templates (O0201600): groups and templates; a template's lines (BRTemplateAcc) with the addressees
-- each line needs (BRTemplateAddr: FOID the kind, FOIDR a fixed addressee, Sign the side).
CREATE TABLE [BRTemplate] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Name] nvarchar(100) COLLATE NOCASE, [Comment] nvarchar(500), [ParentCode] nvarchar(20), [NewMode] int DEFAULT 0);
CREATE TABLE [BRTemplateAcc] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [BRTemplateGUID] uniqueidentifier,
  [AccountD] nvarchar(20), [AccountC] nvarchar(20), [Factor] decimal(18,4));
CREATE TABLE [BRTemplateAddr] ([ID] INTEGER PRIMARY KEY, [BRTemplateAccGUID] uniqueidentifier, [FOID] nvarchar(8),
  [FOIDR] nvarchar(20), [Sign] int);

-- Debt adjustment groups (O0202500) with the accounts they reconcile (IsDebt 1: owed to us, 0: our debts) and
-- the acts (O0202600) with the documents found on the act's date.
CREATE TABLE [BROperDebtAdjustmentGroups] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Name] nvarchar(100) COLLATE NOCASE, [Serija] nvarchar(20), [IsFirms] bit DEFAULT 1, [ClientGroupOIDR] nvarchar(20),
  [ANMask] nvarchar(100), [ANPrefix] nvarchar(20), [ANGroupBy] int DEFAULT 0, [ANCycle] int DEFAULT 0, [ANMinimal] int DEFAULT 0,
  [ANTemplate] nvarchar(20), [ANDateFrom] datetime, [ANDateFormat] nvarchar(20),
  [DocumentExportTemplatesGroupOIDR] nvarchar(20), [DocumentExportTemplateOIDR] nvarchar(20));
CREATE TABLE [BROperDebtAdjustmentGroupAccountSettings] ([ID] INTEGER PRIMARY KEY, [BROperDebtAdjustmentGroupID] int,
  [Account] nvarchar(20), [IsDebt] int);
CREATE TABLE [BROperDebtAdjustments] ([ID] INTEGER PRIMARY KEY, [BROperDebtAdjustmentGroupID] int, [Date] datetime,
  [Serija] nvarchar(20), [Number] nvarchar(50) COLLATE NOCASE, [AutoNumber] int, [ClientOIDR] nvarchar(20), [SentDate] datetime);
CREATE TABLE [BROperDebtAdjustmentDetails] ([ID] INTEGER PRIMARY KEY, [BROperDebtAdjustmentID] int, [IsDocumentExist] int,
  [DocumentOIDR] nvarchar(20), [DocumentName] nvarchar(100), [Date] datetime, [CurrencyCodeD] nvarchar(3), [Debt] decimal(18,2),
  [CurrencyCodeC] nvarchar(3), [OwnDebt] decimal(18,2), [DebtBaseCurrency] decimal(18,2), [OwnDebtBaseCurrency] decimal(18,2));

-- Journals: the rows of the main journal, of an account's rests and turnover and of the sales and purchases journals
-- pass through these tables, so that the client gets their sums as decimals (MainJournalUIO and AccountTurnOverLedgerUIO
-- read them with Field(Of Decimal/Byte); SaleAndPaymentsJournalUIO shows an integer's CDec without decimals).
CREATE TABLE [GeneralLedgerRows] ([Account] nvarchar(20), [AccName] nvarchar(200), [GroupFlag] tinyint, [CurrCode] nvarchar(3),
  [RestD] decimal(18,2), [RestC] decimal(18,2), [Debit] decimal(18,2), [Credit] decimal(18,2), [SaldoD] decimal(18,2),
  [SaldoC] decimal(18,2));
CREATE TABLE [AccountRestRows] ([CurrCode] nvarchar(3), [RestLt] decimal(18,2), [RestCurr] decimal(18,2), [SortOrder] int);
CREATE TABLE [AccountTurnoverRows] ([BRID] int, [Number] nvarchar(50), [BROperOIDR] nvarchar(20), [BROperFOIDR] nvarchar(20),
  [Parameters] nvarchar(500), [Comment] nvarchar(500), [DateD] datetime, [BRDate] datetime, [Sign] int, [Account] nvarchar(20),
  [AccountCorresp] nvarchar(20), [SumD] decimal(18,2), [SumCurrD] decimal(18,2), [CurrCodeD] nvarchar(3), [SumC] decimal(18,2),
  [SumCurrC] decimal(18,2), [CurrCodeC] nvarchar(3), [AddrByAcc] ntext, [AddrByAccFOIDR] nvarchar(20), [AddrByCoresp] ntext,
  [AddrByCorespFOIDR] nvarchar(20));
CREATE TABLE [DebtsJournalRows] ([OIDR] nvarchar(20), [DateD] datetime, [Nr] nvarchar(50), [Comment] nvarchar(500),
  [ClientOIDR] nvarchar(20), [ClientName] nvarchar(200), [debt] decimal(18,2), [debtCurr] decimal(18,2), [SumA] decimal(18,2),
  [SumCurr] decimal(18,2), [CurrCode] nvarchar(3), [PaymentDate] datetime, [RelatedOIDR] nvarchar(20), [RelatedDateD] datetime,
  [RelatedNr] nvarchar(50), [RelatedComment] nvarchar(500));
