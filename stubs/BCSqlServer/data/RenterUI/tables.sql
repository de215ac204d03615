-- Stand-in data (BCSqlServer): RenterUI's tables, with the columns its callers read and write. Firms (the
-- renters and payers) are the core's; goods (the invoice lines of a tax type) and units are BCCommonUI's. GroupFlag and
-- the other flags are int: the callers compare them with 1 and 0.

-- A firm's payment term in days (frmGenerateInvoices: an invoice's pay date when the credit limit is applied).
ALTER TABLE [Firms] ADD COLUMN [LimitDays] int DEFAULT 0;

-- Regions (reference O0001619) and municipalities (O0001617): the streets' and tax types' places.
CREATE TABLE [Municipalities] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(100) COLLATE NOCASE, [ParentCode] nvarchar(20));
CREATE TABLE [Regions] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(100) COLLATE NOCASE, [ParentCode] nvarchar(20), [MunicipalityID] int);

-- Streets (O1200500), buildings (addresses, O1200400) and their premises (O1200600).
CREATE TABLE [RenterStreets] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Code] nvarchar(20), [Name] nvarchar(100) COLLATE NOCASE, [RegionID] int);
CREATE TABLE [RenterObjectAddress] ([ID] INTEGER PRIMARY KEY, [StreetID] int REFERENCES [RenterStreets] ([ID]), [FirmID] int,
  [BuildingNumber] nvarchar(10) COLLATE NOCASE, [CorpsNumber] nvarchar(10), [MailIndex] nvarchar(10));
CREATE TABLE [RenterObjectAddressAreas] ([ID] INTEGER PRIMARY KEY,
  [RenterObjectAddressID] int NOT NULL REFERENCES [RenterObjectAddress] ([ID]) ON DELETE CASCADE, [Number] nvarchar(20) COLLATE NOCASE,
  [ClientArea] decimal(18,2), [CommonArea] decimal(18,2), [Description] nvarchar(200), [ValidToDescription] nvarchar(200),
  [ValidFrom] datetime, [ValidTo] datetime, [DestinationID] int, [UpdatedByUser] nvarchar(100));

-- Destinations of premises (O1200700) and discounts (O1200300).
CREATE TABLE [RenterDestinations] ([ID] INTEGER PRIMARY KEY, [Code] nvarchar(20), [Name] nvarchar(100) COLLATE NOCASE);
CREATE TABLE [RenterDiscounts] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Name] nvarchar(100) COLLATE NOCASE, [Percent] decimal(5,2));

-- Tax types (O1200200): GoodId is the good the invoice line sells; InputType 0 = meter readings, 1 = by area.
CREATE TABLE [RenterTaxTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Name] nvarchar(100) COLLATE NOCASE, [PeriodicityByMonth] int DEFAULT 1, [InputType] int DEFAULT 1, [ShowField12] int DEFAULT 0,
  [IndicatorContainer] int DEFAULT 0, [ContainerValue] decimal(18,4), [GoodId] int, [MeasureId] int, [MunicipalityID] int);
CREATE TABLE [RenterTaxTariffs] ([ID] INTEGER PRIMARY KEY,
  [RenterTaxID] int NOT NULL REFERENCES [RenterTaxTypes] ([ID]) ON DELETE CASCADE, [ValidFrom] datetime, [ValidTo] datetime,
  [Tariff] decimal(18,6), [TariffFullPeriod] decimal(18,6));
-- Taxes of a building (shared by its premises, DistributionType how).
CREATE TABLE [RenterAddressTaxes] ([ID] INTEGER PRIMARY KEY,
  [RenterAddressID] int NOT NULL REFERENCES [RenterObjectAddress] ([ID]) ON DELETE CASCADE, [RenterTaxTypeID] int REFERENCES [RenterTaxTypes] ([ID]),
  [ValidFrom] datetime, [ValidTo] datetime, [IndividualTariff] decimal(18,6), [IndividualValue] decimal(18,4), [DistributionType] int DEFAULT 0);
-- A building tax's common value per month (frmInputAddresTaxValue).
CREATE TABLE [RenterAddressTaxValues] ([ID] INTEGER PRIMARY KEY, [RenterAddressTaxID] int NOT NULL, [ValidFrom] datetime,
  [CommonValue] decimal(18,4), [Value] decimal(18,4), [CounterValue] decimal(18,4));

-- Renter clients (O1200100): groups and clients; ClientOIDR/PayerOIDR are firms (O0000100...).
CREATE TABLE [RenterClients] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Name] nvarchar(200) COLLATE NOCASE, [ClientOIDR] nvarchar(20), [PayerOIDR] nvarchar(20), [ClientInternalCode] int,
  [ValidFrom] datetime, [ValidTo] datetime, [Description] nvarchar(500), [Note] nvarchar(1000), [InvoiceDeliveryType] int DEFAULT 0,
  [InvoiceDeliveryEMail] nvarchar(100), [CreatedByUser] nvarchar(100), [CreationDate] datetime, [UpdatedByUser] nvarchar(100),
  [UpdateDate] datetime);
-- A client in a premise (the client card's assets, the premise card's clients).
CREATE TABLE [RenterAreaClients] ([ID] INTEGER PRIMARY KEY,
  [RenterAddressAreaID] int NOT NULL REFERENCES [RenterObjectAddressAreas] ([ID]) ON DELETE CASCADE,
  [RenterClientID] int NOT NULL REFERENCES [RenterClients] ([ID]) ON DELETE CASCADE, [ClientArea] decimal(18,2),
  [IncludeInCount] int DEFAULT 0, [PersonCount] int, [ValidFrom] datetime, [ValidTo] datetime, [Note] nvarchar(500), [RegionID] int,
  [PostCode] nvarchar(20), [Street] nvarchar(200), [Building] nvarchar(20), [Room] nvarchar(20), [EMail] nvarchar(100),
  [CanceledDate] datetime, [CanceledReason] nvarchar(200), [CanceledbyUser] nvarchar(100), [CanceledByOIDR] nvarchar(20),
  [GUID] uniqueidentifier, [UpdatedByUser] nvarchar(100));
-- Persons registered at a premise through a client.
CREATE TABLE [RenterAreaRegisteredPersons] ([ID] INTEGER PRIMARY KEY,
  [RenterAreaClientID] int NOT NULL REFERENCES [RenterAreaClients] ([ID]) ON DELETE CASCADE, [PersonID] int, [ValidFrom] datetime,
  [ValidTo] datetime, [IncludeInCount] int DEFAULT 1, [Note] nvarchar(500), [CreateDate] datetime, [UpdateDate] datetime,
  [UpdatedByUser] nvarchar(100));
-- Names offered for premises' tax groups (frmSettings' templates, frmTaxGroups' list).
CREATE TABLE [RenterGroupTemplates] ([ID] INTEGER PRIMARY KEY, [Text] nvarchar(100));
-- Taxes of a premise (RenterAreaClientID: the client who pays it; RenterAddressTaxID: taken from the building's tax).
CREATE TABLE [RenterAreaTaxesGroups] ([ID] INTEGER PRIMARY KEY, [RenterObjectAddressAreaID] int NOT NULL, [Name] nvarchar(100),
  [TemplateOIDR] nvarchar(20));
CREATE TABLE [RenterAreaTaxes] ([ID] INTEGER PRIMARY KEY,
  [RenterAddressAreaID] int NOT NULL REFERENCES [RenterObjectAddressAreas] ([ID]) ON DELETE CASCADE,
  [RenterAreaClientID] int REFERENCES [RenterAreaClients] ([ID]) ON DELETE CASCADE, [RenterTaxTypeID] int REFERENCES [RenterTaxTypes] ([ID]),
  [RenterAddressTaxID] int, [RenterAreaTaxesGroupID] int, [ValidFrom] datetime, [ValidTo] datetime, [IndividualTariff] decimal(18,6),
  [IndividualValue] decimal(18,4), [Factor] decimal(18,6), [SumValueInInvoice] int, [Note] nvarchar(500), [CanceledDate] datetime,
  [CanceledReason] nvarchar(200), [CanceledbyUser] nvarchar(100), [CanceledByOIDR] nvarchar(20), [CreateDate] datetime, [UpdateDate] datetime,
  [UpdatedByUser] nvarchar(100));

-- Calculated taxes: one row per premise tax and month (Value = the quantity, SumA = Tariff x Value); DocumentGUID is the
-- invoice (TradeUI sale document) the row went into.
CREATE TABLE [RenterTaxValues] ([ID] INTEGER PRIMARY KEY,
  [RenterAreaTaxID] int NOT NULL REFERENCES [RenterAreaTaxes] ([ID]) ON DELETE CASCADE, [RenterClientID] int, [RenterTaxTariffID] int,
  [DateFrom] datetime, [DateTo] datetime, [Tariff] decimal(18,6), [Value] decimal(18,4), [SumA] decimal(18,2), [CounterFrom] decimal(18,4),
  [CounterValue] decimal(18,4), [CreateDate] datetime, [CreatedByUser] nvarchar(100), [DocumentGUID] uniqueidentifier);
-- Invoices made from calculated taxes (frmGenerateInvoices, saved with the sale document) and their export marks.
CREATE TABLE [RenterExportedInvoices] ([ID] INTEGER PRIMARY KEY, [DocumentGUID] uniqueidentifier, [RenterClientId] int,
  [MunicipalityID] int, [ExportDate] datetime);
-- Payments (bank operations) that covered an invoice (frmShowPayments; the fines run between them).
CREATE TABLE [RenterInvoicePayments] ([ID] INTEGER PRIMARY KEY, [RenterExportedInvoiceID] int NOT NULL, [DatePayment] datetime,
  [Number] nvarchar(50), [SumCover] decimal(18,2), [Comment] nvarchar(500));
-- Fine documents (TradeUI sale documents, frmGenerateFineDocuments): which invoice's fine period each one charges.
CREATE TABLE [DocumentFines] ([ID] INTEGER PRIMARY KEY, [DocumentGUID] uniqueidentifier, [FineDocumentGUID] uniqueidentifier,
  [DateFrom] datetime, [DateTo] datetime);
-- A client's attached files, and each file's content (frmClientAttachment saves the file row, then its content row).
CREATE TABLE [RenterClientAttachments] ([ID] INTEGER PRIMARY KEY,
  [RenterClientID] int NOT NULL REFERENCES [RenterClients] ([ID]) ON DELETE CASCADE, [Name] nvarchar(200), [Note] nvarchar(500),
  [FileName] nvarchar(260));
CREATE TABLE [RenterClientAttachmentImages] ([ID] INTEGER PRIMARY KEY,
  [RenterClientAttachmentID] int NOT NULL REFERENCES [RenterClientAttachments] ([ID]) ON DELETE CASCADE, [DocumentImage] image);

-- The taxes of premises as the calculation lists them: one row per premise tax with its client, premise and tariff
-- (LineTariff: the individual tariff, else the newest tariff; LineValue: the individual value, else the client's area;
-- computed numbers are cast to REAL so that the client sees a float column whatever the values).
CREATE VIEW [RenterTaxLines] AS
SELECT t.[ID] AS [RenterAreaTaxID], t.[RenterTaxTypeID], t.[RenterAddressAreaID], t.[ValidFrom] AS [TaxValidFrom], t.[ValidTo] AS [TaxValidTo],
  t.[CanceledDate], t.[SumValueInInvoice], t.[Factor], t.[IndividualTariff], t.[IndividualValue], ac.[ClientArea], c.[ID] AS [RenterClientID], 'O1200100' || c.[ID] AS [ClientOIDR],
  ifnull(f.[Name], c.[Name]) AS [ClientName], ifnull(c.[PayerOIDR], c.[ClientOIDR]) AS [PayerOIDR], c.[ClientInternalCode],
  c.[InvoiceDeliveryType], ac.[ValidFrom], ac.[ValidTo], 'O1200600' || a.[ID] AS [AreaOIDR], b.[ID] AS [AddressId],
  ifnull(s.[Name] || ' ', '') || b.[BuildingNumber] || '-' || a.[Number] AS [AddressName], tt.[Name] AS [TaxType],
  'O1200200' || tt.[ID] AS [TaxOIDR], tt.[InputType], tt.[PeriodicityByMonth], tt.[GoodId], tt.[MeasureId], tt.[MunicipalityID],
  CAST(ifnull(t.[IndividualTariff], (SELECT r.[Tariff] FROM [RenterTaxTariffs] r WHERE r.[RenterTaxID] = tt.[ID] ORDER BY r.[ValidFrom] DESC LIMIT 1))
    * ifnull(t.[Factor], 1) AS REAL) AS [LineTariff],
  CAST(ifnull(t.[IndividualValue], ac.[ClientArea]) AS REAL) AS [LineValue]
FROM [RenterAreaTaxes] t JOIN [RenterAreaClients] ac ON ac.[ID] = t.[RenterAreaClientID] JOIN [RenterClients] c ON c.[ID] = ac.[RenterClientID]
  LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR] JOIN [RenterTaxTypes] tt ON tt.[ID] = t.[RenterTaxTypeID]
  JOIN [RenterObjectAddressAreas] a ON a.[ID] = t.[RenterAddressAreaID] JOIN [RenterObjectAddress] b ON b.[ID] = a.[RenterObjectAddressID]
  LEFT JOIN [RenterStreets] s ON s.[ID] = b.[StreetID];

-- Names the logs show: a premise as "street number-premise", a renter client as its firm's name.
CREATE VIEW [RenterAreaNames] AS
SELECT a.[ID], ifnull(s.[Name] || ' ', '') || b.[BuildingNumber] || '-' || a.[Number] AS [Name]
FROM [RenterObjectAddressAreas] a JOIN [RenterObjectAddress] b ON b.[ID] = a.[RenterObjectAddressID] LEFT JOIN [RenterStreets] s ON s.[ID] = b.[StreetID];
CREATE VIEW [RenterClientNames] AS
SELECT c.[ID], ifnull(f.[Name], c.[Name]) AS [Name] FROM [RenterClients] c LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR];

-- The cards' histories (the client and premise cards' "Istorija", the action centre's details), kept by the triggers below
-- as SQL Server's would: each row is a version of a client, premise, premise client or premise tax that an edit (Action 1)
-- replaced or a deletion (Action 0) removed, with who did it (the user the client writes into UpdatedByUser; a deletion
-- carries the row's last editor) and when. OriginalID is the row's ID; the other columns follow the table's.
CREATE TABLE [RenterClientsHistory] ([ID] INTEGER PRIMARY KEY, [OriginalID] int, [ParentID] int, [GroupFlag] int, [Name] nvarchar(200),
  [ClientOIDR] nvarchar(20), [PayerOIDR] nvarchar(20), [ClientInternalCode] int, [ValidFrom] datetime, [ValidTo] datetime,
  [Description] nvarchar(500), [Note] nvarchar(1000), [InvoiceDeliveryType] int, [InvoiceDeliveryEMail] nvarchar(100),
  [CreatedByUser] nvarchar(100), [CreationDate] datetime, [UpdatedByUser] nvarchar(100), [UpdateDate] datetime,
  [ActionDate] datetime, [Action] int, [UserName] nvarchar(100));
CREATE TABLE [RenterObjectAddressAreasHistory] ([ID] INTEGER PRIMARY KEY, [OriginalID] int, [RenterObjectAddressID] int,
  [Number] nvarchar(20), [ClientArea] decimal(18,2), [CommonArea] decimal(18,2), [Description] nvarchar(200),
  [ValidToDescription] nvarchar(200), [ValidFrom] datetime, [ValidTo] datetime, [DestinationID] int, [UpdatedByUser] nvarchar(100),
  [ActionDate] datetime, [Action] int, [UserName] nvarchar(100));
CREATE TABLE [RenterAreaClientsHistory] ([ID] INTEGER PRIMARY KEY, [OriginalID] int, [RenterAddressAreaID] int, [RenterClientID] int,
  [ClientArea] decimal(18,2), [IncludeInCount] int, [PersonCount] int, [ValidFrom] datetime, [ValidTo] datetime, [Note] nvarchar(500),
  [RegionID] int, [PostCode] nvarchar(20), [Street] nvarchar(200), [Building] nvarchar(20), [Room] nvarchar(20), [EMail] nvarchar(100),
  [CanceledDate] datetime, [CanceledReason] nvarchar(200), [CanceledbyUser] nvarchar(100), [CanceledByOIDR] nvarchar(20),
  [GUID] uniqueidentifier, [UpdatedByUser] nvarchar(100), [ActionDate] datetime, [Action] int, [UserName] nvarchar(100));
-- (SumValueInInvoice keeps 0 where the tax had none, ON CONFLICT REPLACE putting the default for NULL: the lists compare it with 1.)
CREATE TABLE [RenterAreaTaxesHistory] ([ID] INTEGER PRIMARY KEY, [OriginalID] int, [RenterAddressAreaID] int, [RenterAreaClientID] int,
  [RenterTaxTypeID] int, [RenterAddressTaxID] int, [RenterAreaTaxesGroupID] int, [ValidFrom] datetime, [ValidTo] datetime,
  [IndividualTariff] decimal(18,6), [IndividualValue] decimal(18,4), [Factor] decimal(18,6),
  [SumValueInInvoice] int NOT NULL ON CONFLICT REPLACE DEFAULT 0, [Note] nvarchar(500), [CanceledDate] datetime,
  [CanceledReason] nvarchar(200), [CanceledbyUser] nvarchar(100), [CanceledByOIDR] nvarchar(20), [CreateDate] datetime,
  [UpdateDate] datetime, [UpdatedByUser] nvarchar(100), [ActionDate] datetime, [Action] int, [UserName] nvarchar(100));

-- The action centre's log (frmHistoryCenter), kept by the triggers below: a client card edited or deleted (Flag 1 / 0), a
-- premise (4 / 5), a premise's tax (6 / 7) or a premise's client (8 / 9) edited or deleted; Action 1 an edit, 0 a deletion;
-- CardAction 0 once the card (the client, or the premise of rows 4-9) is deleted.
CREATE TABLE [RenterHistory] ([ID] INTEGER PRIMARY KEY, [RenterClientID] int, [ActionDate] datetime, [Action] int, [Flag] int,
  [UserName] nvarchar(100), [Name] nvarchar(200), [Note] nvarchar(1000), [CardName] nvarchar(200), [CardAction] int,
  [RenterAddressAreaID] int);

-- The versions: before a row changes or goes, the row as it stands.
CREATE TRIGGER [RenterClients_Versioned] BEFORE UPDATE ON [RenterClients] WHEN OLD.[GroupFlag] = 0
BEGIN INSERT INTO [RenterClientsHistory] SELECT NULL, t.*, datetime('now', 'localtime'), 1, ifnull(NEW.[UpdatedByUser], NEW.[CreatedByUser])
  FROM [RenterClients] t WHERE t.[ID] = OLD.[ID]; END;
CREATE TRIGGER [RenterClients_Removed] BEFORE DELETE ON [RenterClients] WHEN OLD.[GroupFlag] = 0
BEGIN INSERT INTO [RenterClientsHistory] SELECT NULL, t.*, datetime('now', 'localtime'), 0, ifnull(OLD.[UpdatedByUser], OLD.[CreatedByUser])
  FROM [RenterClients] t WHERE t.[ID] = OLD.[ID]; END;
CREATE TRIGGER [RenterObjectAddressAreas_Versioned] BEFORE UPDATE ON [RenterObjectAddressAreas]
BEGIN INSERT INTO [RenterObjectAddressAreasHistory] SELECT NULL, t.*, datetime('now', 'localtime'), 1, NEW.[UpdatedByUser]
  FROM [RenterObjectAddressAreas] t WHERE t.[ID] = OLD.[ID]; END;
CREATE TRIGGER [RenterObjectAddressAreas_Removed] BEFORE DELETE ON [RenterObjectAddressAreas]
BEGIN INSERT INTO [RenterObjectAddressAreasHistory] SELECT NULL, t.*, datetime('now', 'localtime'), 0, OLD.[UpdatedByUser]
  FROM [RenterObjectAddressAreas] t WHERE t.[ID] = OLD.[ID];
  UPDATE [RenterHistory] SET [CardAction] = 0 WHERE [RenterAddressAreaID] = OLD.[ID]; END;
CREATE TRIGGER [RenterAreaClients_Versioned] BEFORE UPDATE ON [RenterAreaClients]
BEGIN INSERT INTO [RenterAreaClientsHistory] SELECT NULL, t.*, datetime('now', 'localtime'), 1, NEW.[UpdatedByUser]
  FROM [RenterAreaClients] t WHERE t.[ID] = OLD.[ID]; END;
CREATE TRIGGER [RenterAreaClients_Removed] BEFORE DELETE ON [RenterAreaClients]
BEGIN INSERT INTO [RenterAreaClientsHistory] SELECT NULL, t.*, datetime('now', 'localtime'), 0, OLD.[UpdatedByUser]
  FROM [RenterAreaClients] t WHERE t.[ID] = OLD.[ID]; END;
CREATE TRIGGER [RenterAreaTaxes_Versioned] BEFORE UPDATE ON [RenterAreaTaxes]
BEGIN INSERT INTO [RenterAreaTaxesHistory] SELECT NULL, t.*, datetime('now', 'localtime'), 1, NEW.[UpdatedByUser]
  FROM [RenterAreaTaxes] t WHERE t.[ID] = OLD.[ID]; END;
CREATE TRIGGER [RenterAreaTaxes_Removed] BEFORE DELETE ON [RenterAreaTaxes]
BEGIN INSERT INTO [RenterAreaTaxesHistory] SELECT NULL, t.*, datetime('now', 'localtime'), 0, OLD.[UpdatedByUser]
  FROM [RenterAreaTaxes] t WHERE t.[ID] = OLD.[ID]; END;

-- The log: after a row changed, its new values; after it went, its last ones.
CREATE TRIGGER [RenterClients_Edited] AFTER UPDATE ON [RenterClients] WHEN NEW.[GroupFlag] = 0
BEGIN INSERT INTO [RenterHistory] ([RenterClientID], [ActionDate], [Action], [Flag], [UserName], [Name], [Note], [CardName], [CardAction])
  SELECT NEW.[ID], datetime('now', 'localtime'), 1, 1, ifnull(NEW.[UpdatedByUser], NEW.[CreatedByUser]), ifnull(f.[Name], NEW.[Name]),
    NEW.[Note], ifnull(f.[Name], NEW.[Name]), 1 FROM (SELECT 1) LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = NEW.[ClientOIDR]; END;
CREATE TRIGGER [RenterClients_Deleted] AFTER DELETE ON [RenterClients] WHEN OLD.[GroupFlag] = 0
BEGIN INSERT INTO [RenterHistory] ([RenterClientID], [ActionDate], [Action], [Flag], [UserName], [Name], [Note], [CardName], [CardAction])
  SELECT OLD.[ID], datetime('now', 'localtime'), 0, 0, ifnull(OLD.[UpdatedByUser], OLD.[CreatedByUser]), ifnull(f.[Name], OLD.[Name]),
    OLD.[Note], ifnull(f.[Name], OLD.[Name]), 0 FROM (SELECT 1) LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = OLD.[ClientOIDR]; END;
CREATE TRIGGER [RenterObjectAddressAreas_Edited] AFTER UPDATE ON [RenterObjectAddressAreas]
BEGIN INSERT INTO [RenterHistory] ([RenterAddressAreaID], [ActionDate], [Action], [Flag], [UserName], [Name], [Note], [CardName], [CardAction])
  SELECT NEW.[ID], datetime('now', 'localtime'), 1, 4, NEW.[UpdatedByUser], n.[Name], NEW.[ValidToDescription], n.[Name], 1
  FROM [RenterAreaNames] n WHERE n.[ID] = NEW.[ID]; END;
CREATE TRIGGER [RenterObjectAddressAreas_Deleted] BEFORE DELETE ON [RenterObjectAddressAreas]
BEGIN INSERT INTO [RenterHistory] ([RenterAddressAreaID], [ActionDate], [Action], [Flag], [UserName], [Name], [Note], [CardName], [CardAction])
  SELECT OLD.[ID], datetime('now', 'localtime'), 0, 5, OLD.[UpdatedByUser], n.[Name], OLD.[ValidToDescription], n.[Name], 0
  FROM [RenterAreaNames] n WHERE n.[ID] = OLD.[ID]; END;
CREATE TRIGGER [RenterAreaClients_Edited] AFTER UPDATE ON [RenterAreaClients]
BEGIN INSERT INTO [RenterHistory] ([RenterClientID], [RenterAddressAreaID], [ActionDate], [Action], [Flag], [UserName], [Name], [Note],
    [CardName], [CardAction])
  VALUES (NEW.[RenterClientID], NEW.[RenterAddressAreaID], datetime('now', 'localtime'), 1, 8, NEW.[UpdatedByUser],
    (SELECT k.[Name] FROM [RenterClientNames] k WHERE k.[ID] = NEW.[RenterClientID]), NEW.[Note],
    (SELECT n.[Name] FROM [RenterAreaNames] n WHERE n.[ID] = NEW.[RenterAddressAreaID]), 1); END;
CREATE TRIGGER [RenterAreaClients_Deleted] AFTER DELETE ON [RenterAreaClients]
BEGIN INSERT INTO [RenterHistory] ([RenterClientID], [RenterAddressAreaID], [ActionDate], [Action], [Flag], [UserName], [Name], [Note],
    [CardName], [CardAction])
  SELECT OLD.[RenterClientID], OLD.[RenterAddressAreaID], datetime('now', 'localtime'), 0, 9, OLD.[UpdatedByUser],
    (SELECT k.[Name] FROM [RenterClientNames] k WHERE k.[ID] = OLD.[RenterClientID]), OLD.[Note], n.[Name], n.[ID] IS NOT NULL
  FROM (SELECT 1) LEFT JOIN [RenterAreaNames] n ON n.[ID] = OLD.[RenterAddressAreaID]; END;
CREATE TRIGGER [RenterAreaTaxes_Edited] AFTER UPDATE ON [RenterAreaTaxes]
BEGIN INSERT INTO [RenterHistory] ([RenterClientID], [RenterAddressAreaID], [ActionDate], [Action], [Flag], [UserName], [Name], [Note],
    [CardName], [CardAction])
  SELECT ac.[RenterClientID], NEW.[RenterAddressAreaID], datetime('now', 'localtime'), 1, 6, NEW.[UpdatedByUser], tt.[Name], NEW.[Note],
    (SELECT n.[Name] FROM [RenterAreaNames] n WHERE n.[ID] = NEW.[RenterAddressAreaID]), 1
  FROM [RenterTaxTypes] tt LEFT JOIN [RenterAreaClients] ac ON ac.[ID] = NEW.[RenterAreaClientID] WHERE tt.[ID] = NEW.[RenterTaxTypeID]; END;
CREATE TRIGGER [RenterAreaTaxes_Deleted] BEFORE DELETE ON [RenterAreaTaxes]
BEGIN INSERT INTO [RenterHistory] ([RenterClientID], [RenterAddressAreaID], [ActionDate], [Action], [Flag], [UserName], [Name], [Note],
    [CardName], [CardAction])
  SELECT ac.[RenterClientID], OLD.[RenterAddressAreaID], datetime('now', 'localtime'), 0, 7, OLD.[UpdatedByUser], tt.[Name], OLD.[Note],
    n.[Name], n.[ID] IS NOT NULL
  FROM [RenterTaxTypes] tt LEFT JOIN [RenterAreaClients] ac ON ac.[ID] = OLD.[RenterAreaClientID] LEFT JOIN [RenterAreaNames] n ON n.[ID] = OLD.[RenterAddressAreaID]
  WHERE tt.[ID] = OLD.[RenterTaxTypeID]; END;
