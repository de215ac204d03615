-- Stand-in data (BCSqlServer): TradeUI's object headers and a few rows for its jobs. Firms, goods (2 Kava with
-- stock, 3 Konsultacija a service), warehouses and currencies are BCCommonUI's rows.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O1000100', 'Dokumentai', 'Documents'),
  ('O1000200', 'Dokumentų grupės', 'DocumentGroups'), ('O1000500', 'Dokumentų savybės', 'DocumentProperties'),
  ('O1000600', 'Nuolaidos', 'Discounts'), ('O0001602', 'Prekybos dokumentų tipai', 'DocumentTypes'),
  ('O0001610', 'Nuolaidų tipai', 'DiscountTypes'), ('O0001612', 'Operacijų šablonų tipai', 'DocumentBRTemplateTypes');

INSERT INTO [DocumentTypes] ([ID], [Code], [Name]) VALUES (1, 'OFFER', 'Pasiūlymas'), (2, 'ORDER', 'Užsakymas'),
  (3, 'SALE', 'Pardavimas'), (4, 'PURCHASE', 'Pirkimas'), (5, 'TRANSFER', 'Perkėlimas'), (6, 'WRITEOFF', 'Nurašymas'),
  (7, 'PRODUCTION', 'Gamyba');
INSERT INTO [DiscountTypes] ([ID], [Code], [Name], [Percent]) VALUES (1, 'PAST', 'Pastovaus kliento nuolaida', 5),
  (2, 'KIEK', 'Kiekio nuolaida', 10);
INSERT INTO [DocumentBRTemplateTypes] ([ID], [Code], [Name]) VALUES (1, 'GOOD', 'Prekė'), (2, 'SERVICE', 'Paslauga'), (3, 'VAT', 'PVM'),
  (4, 'COST', 'Savikaina');

-- A common group with purchase, sale, order and offer groups (numbered PREFIX-0001 on), warehouse 1.
INSERT INTO [DocumentGroups] ([ID], [ParentID], [GroupFlag], [OType], [Name], [VATIndication], [VATFactor]) VALUES
  (1, 0, 1, 'GroupGROUP', 'Prekyba', 0, 0);
INSERT INTO [DocumentGroups] ([ID], [ParentID], [GroupFlag], [OType], [Name], [DocumentTypeID], [VATIndication], [VATFactor],
  [RestoringSign], [ANMask], [ANPrefix], [ANTemplate], [SerijaIndication], [Serija], [LocationID]) VALUES
  (2, 1, 0, 'Group', 'Pirkimai', 4, 1, 21, 1, 'Prefix_AutoNumber', 'PIR', '0000', 0, '', 1),
  (3, 1, 0, 'Group', 'Pardavimai', 3, 1, 21, 1, 'Prefix_AutoNumber', 'PR', '0000', 1, 'BND', 1),
  (4, 1, 0, 'Group', 'Užsakymai', 2, 1, 21, 1, 'Prefix_AutoNumber', 'U', '0000', 0, '', 1),
  (5, 1, 0, 'Group', 'Pasiūlymai', 1, 1, 21, 1, 'Prefix_AutoNumber', 'PAS', '0000', 0, '', 1);
-- Groups set to returns (RestoringSign -1): of the purchase type, customers' returns (R_SALE); of the sale type,
-- returns to suppliers (R_PURCHASE).
INSERT INTO [DocumentGroups] ([ID], [ParentID], [GroupFlag], [OType], [Name], [DocumentTypeID], [VATIndication], [VATFactor],
  [RestoringSign], [ANMask], [ANPrefix], [ANTemplate], [SerijaIndication], [Serija], [LocationID]) VALUES
  (6, 1, 0, 'Group', 'Pirkėjų grąžinimai', 4, 1, 21, -1, 'Prefix_AutoNumber', 'GRP', '0000', 0, '', 1),
  (7, 1, 0, 'Group', 'Grąžinimai tiekėjams', 3, 1, 21, -1, 'Prefix_AutoNumber', 'GRT', '0000', 0, '', 1);
-- The sales' finance group: a finance group of trade documents (form O1000100) under BookkeepUI's "Įmonės operacijos",
-- whose parameters give a template (in "Kasos šablonai") to each kind (goods and services on the buyers' debt, VAT payable), and the sale group's
-- pick of it (a sale there gets its BR operation and payment plan).
INSERT INTO [BRAccountPlan] ([ParentID], [GroupFlag], [Account], [Name], [Type])
  SELECT [ID], 0, '4492', 'Mokėtinas PVM', 'K' FROM [BRAccountPlan] WHERE [Account] = '44';
INSERT INTO [BRTemplate] ([GUID], [ParentID], [GroupFlag], [Name], [Comment], [ParentCode], [NewMode]) VALUES
  ('A0000000-0000-0000-0000-000000000101', 2, 0, 'Prekių pardavimas', 'Pardavimas pirkėjui', '', 0),
  ('A0000000-0000-0000-0000-000000000102', 2, 0, 'Pardavimo PVM', 'PVM pirkėjui', '', 0);
INSERT INTO [BRTemplateAcc] ([GUID], [BRTemplateGUID], [AccountD], [AccountC], [Factor]) VALUES
  ('B0000000-0000-0000-0000-000000000101', 'A0000000-0000-0000-0000-000000000101', '2410', '5000', 1),
  ('B0000000-0000-0000-0000-000000000102', 'A0000000-0000-0000-0000-000000000102', '2410', '4492', 1);
INSERT INTO [BROperGroups] ([ParentID], [GroupFlag], [Name], [OType], [Settings], [FormOID], [Parameters], [DefaultTemplateID],
  [BRTemplateID], [SerijaIndication], [Serija], [ANMask], [ANPrefix], [ANGroupBy], [ANCycle], [ANMinimal], [ANTemplate], [ANDateFormat])
  SELECT 1, 0, 'Pardavimų operacijos', 'O1000100', '', 'O1000100', '1#' || s.[ID] || '#2#' || s.[ID] || '#3#' || v.[ID], 0, 0, 0, '',
    '', '', 0, 0, 0, '', ''
  FROM [BRTemplate] s, [BRTemplate] v WHERE s.[GUID] = 'A0000000-0000-0000-0000-000000000101' AND v.[GUID] = 'A0000000-0000-0000-0000-000000000102';
UPDATE [DocumentGroups] SET [BROperGroupID] = (SELECT [ID] FROM [BROperGroups] WHERE [Name] = 'Pardavimų operacijos') WHERE [ID] = 3;

-- The fields of a document group that its card's grid (frmDocumentGroup.BcGrid, tab "Savybės") edits: those no
-- type card has a control of: its name, series (used when SerijaIndication is set) and print template (an O0005000 OIDR).
INSERT INTO [BC_ObjectStructure] ([OID], [Name], [Caption], [GroupCaption], [Visible], [SortOrder], [StandardFlag], [GroupFlag], [Length]) VALUES
  ('O1000200', 'Name', 'Pavadinimas', 'Pavadinimas', 1, 1, 1, 1, 100), ('O1000200', 'SerijaIndication', 'Naudoti seriją', NULL, 1, 2, 1, 0, 0),
  ('O1000200', 'Serija', 'Serija', NULL, 1, 3, 1, 0, 20), ('O1000200', 'DocumentExportTemplateOIDR', 'Spausdinimo šablonas', NULL, 1, 4, 1, 0, 20);

-- Property types, one text property shown on the sales group's documents.
INSERT INTO [DocumentPropertyTypes] ([ID], [Code], [Name]) VALUES (1, 'INFO', 'Papildoma informacija'),
  (2, 'PAYCASH', 'Grynųjų pinigų dokumentas');
INSERT INTO [DocumentProperties] ([ID], [DocumentPropertyTypeID], [Name], [FixedValue], [Footer], [SortOrder]) VALUES
  (1, 1, 'Pristatymo sąlygos', 'Pristatoma per 3 d.d.', 0, 1);
INSERT INTO [DocumentGroupProperties] ([DocumentGroupID], [DocumentPropertyID]) VALUES (3, 1);
INSERT INTO [BC_ObjectStructure] ([OID], [Name], [Caption], [Visible], [SortOrder], [StandardFlag], [GroupFlag], [Length]) VALUES
  ('O1000500', 'Name', 'Pavadinimas', 1, 1, 1, 0, 100), ('O1000500', 'FixedValue', 'Numatyta reikšmė', 1, 2, 1, 0, 1000),
  ('O1000500', 'Footer', 'Poraštėje', 1, 3, 1, 0, 0), ('O1000500', 'SortOrder', 'Eilės nr.', 1, 4, 1, 0, 0);

-- A purchase of 10 kg coffee from UAB "Klientas" and a sale of 2 kg of it to the same firm, ten days ago.
INSERT INTO [Documents] ([ID], [GUID], [DocumentGroupID], [OType], [DocumentTypeCode], [Date], [PayDate], [ManagerID],
  [AddresseeOIDR], [CurrencyID], [VATFactor], [Serija], [Number], [AutoNumber], [Info], [RestoringSign], [CreatedByUserName])
VALUES (1, '5B1A3C10-0000-4000-8000-000000000001', 2, 'PURCHASE', 'PURCHASE', date('now', '-10 days') || ' 00:00:00',
  date('now', '-10 days') || ' 00:00:00', 1, 'O00001003', 1, 21, '', 'PIR-0001', 1, 'Kavos pirkimas', 1, 'sa'),
  (2, '5B1A3C10-0000-4000-8000-000000000002', 3, 'SALE', 'SALE', date('now', '-10 days') || ' 00:00:00',
  date('now', '-10 days') || ' 00:00:00', 1, 'O00001003', 1, 21, 'BND', 'PR-0001', 1, 'Kavos pardavimas', 1, 'sa');
INSERT INTO [Purchases] ([ID], [GUID], [DocumentGUID], [GoodID], [MeasureID], [MeasureCode], [Amount], [AmountMeasure],
  [AmountFlag], [Price], [DiscountFactor], [VATFactor], [VATFlag], [SumA], [LocationID]) VALUES
  (1, '5B1A3C10-0000-4000-8000-000000000101', '5B1A3C10-0000-4000-8000-000000000001', 2, 2, 'kg', 10, 10, 1, 6, 0, 21, 1, 60, 1);
INSERT INTO [Sales] ([ID], [GUID], [DocumentGUID], [GoodID], [MeasureID], [MeasureCode], [Amount], [AmountMeasure],
  [AmountFlag], [Price], [DiscountFactor], [VATFactor], [VATFlag], [SumA], [LocationID], [PurchaseID]) VALUES
  (1, '5B1A3C10-0000-4000-8000-000000000201', '5B1A3C10-0000-4000-8000-000000000002', 2, 2, 'kg', 2, 2, 1, 10, 0, 21, 1, 20, 1, 1);
-- A consultation sold to UAB "Klientas" three days ago (its line gets a responsible person and buyer contacts).
INSERT INTO [Documents] ([ID], [GUID], [DocumentGroupID], [OType], [DocumentTypeCode], [Date], [PayDate], [ManagerID],
  [AddresseeOIDR], [CurrencyID], [VATFactor], [Serija], [Number], [AutoNumber], [Info], [RestoringSign], [CreatedByUserName])
VALUES (3, '5B1A3C10-0000-4000-8000-000000000003', 3, 'SALE', 'SALE', date('now', '-3 days') || ' 00:00:00',
  date('now', '-3 days') || ' 00:00:00', 1, 'O00001003', 1, 21, 'BND', 'PR-0002', 2, 'Konsultacijos pardavimas', 1, 'sa');
INSERT INTO [Sales] ([ID], [GUID], [DocumentGUID], [GoodID], [MeasureID], [MeasureCode], [Amount], [AmountMeasure],
  [AmountFlag], [Price], [DiscountFactor], [VATFactor], [VATFlag], [SumA], [LocationID]) VALUES
  (2, '5B1A3C10-0000-4000-8000-000000000202', '5B1A3C10-0000-4000-8000-000000000003', 3, 3, 'val', 2, 2, 0, 50, 0, 21, 1, 100, 1);
INSERT INTO [DocumentPropertyItems] ([GUID], [DocumentGUID], [DocumentPropertyID], [Info]) VALUES
  ('5B1A3C10-0000-4000-8000-000000000301', '5B1A3C10-0000-4000-8000-000000000002', 1, 'Pristatoma per 3 d.d.');

-- The regular customer discount of UAB "Klientas".
INSERT INTO [Discounts] ([ID], [DiscountTypeID], [FirmID], [GoodID], [Percent], [SumFrom], [SumTo]) VALUES (1, 1, 3, NULL, 5, 0, 0);
