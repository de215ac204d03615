-- Stand-in data (BCSqlServer): BookkeepUI's object headers and a small set of books: a chart of accounts, operation
-- groups and templates, three operations with their BR lines, a debt adjustment group with one act.
-- Firm 3 (O00001003, "UAB "Klientas"") is BCCommonUI's client.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES
  ('O0201400', 'Finansinių operacijų grupės', 'BROperGroups'), ('O0201500', 'Finansinės operacijos', 'BROper'),
  ('O0200400', 'Sąskaitų planas', 'BRAccountPlan'), ('O0201600', 'Finansinių operacijų šablonai', 'BRTemplate'),
  ('O0202500', 'Skolų suderinimo aktų grupės', 'BROperDebtAdjustmentGroups'),
  ('O0202600', 'Skolų suderinimo aktai', 'BROperDebtAdjustments');

UPDATE [Users] SET [UserPref] = 'SA' WHERE [LoginName] = 'sa';

-- Classes 2, 4, 5 with their accounts and sub-accounts.
INSERT INTO [BRAProperties] ([ID], [Code], [Name]) VALUES (1, 'CASH', 'Kasa'), (2, 'BANK', 'Bankas'),
  (3, 'BUYERS', 'Pirkėjai'), (4, 'SUPPLIERS', 'Tiekėjai');
INSERT INTO [BRAccountPlan] ([ID], [ParentID], [GroupFlag], [Account], [Name], [Type], [BRAPropertyID]) VALUES
  (1, 0, 1, '2', 'Trumpalaikis turtas', 'D', NULL), (2, 0, 1, '4', 'Mokėtinos sumos ir įsipareigojimai', 'K', NULL),
  (3, 0, 1, '5', 'Pajamos', 'K', NULL),
  (4, 1, 1, '24', 'Per vienus metus gautinos sumos', 'D', NULL), (5, 4, 0, '2410', 'Pirkėjų įsiskolinimas', 'D', 3),
  (6, 1, 1, '27', 'Pinigai ir pinigų ekvivalentai', 'D', NULL), (7, 6, 0, '2710', 'Pinigai banke', 'D', 2),
  (8, 6, 0, '2720', 'Pinigai kasoje', 'D', 1),
  (9, 2, 1, '44', 'Prekybos skolos', 'K', NULL), (10, 9, 0, '4430', 'Skolos tiekėjams', 'K', 4),
  (11, 3, 1, '50', 'Pardavimo pajamos', 'K', NULL), (12, 11, 0, '5000', 'Pardavimo pajamos', 'K', NULL);

-- Two template groups; "Pirkėjo apmokėjimas" needs a firm on the credit side.
INSERT INTO [BRTemplate] ([ID], [GUID], [ParentID], [GroupFlag], [Name], [Comment], [ParentCode], [NewMode]) VALUES
  (1, 'A0000000-0000-0000-0000-000000000001', 0, 1, 'Banko šablonai', '', '', 0),
  (2, 'A0000000-0000-0000-0000-000000000002', 0, 1, 'Kasos šablonai', '', '', 0),
  (3, 'A0000000-0000-0000-0000-000000000003', 1, 0, 'Pirkėjo apmokėjimas', 'Apmokėjimas į banką', '', 0),
  (4, 'A0000000-0000-0000-0000-000000000004', 2, 0, 'Kasos pajamos', '', '', 0);
INSERT INTO [BRTemplateAcc] ([ID], [GUID], [BRTemplateGUID], [AccountD], [AccountC], [Factor]) VALUES
  (1, 'B0000000-0000-0000-0000-000000000001', 'A0000000-0000-0000-0000-000000000003', '2710', '2410', 1),
  (2, 'B0000000-0000-0000-0000-000000000002', 'A0000000-0000-0000-0000-000000000004', '2720', '5000', 1);
INSERT INTO [BRTemplateAddr] ([BRTemplateAccGUID], [FOID], [FOIDR], [Sign]) VALUES
  ('B0000000-0000-0000-0000-000000000001', 'O0000100', NULL, -1);

-- A common group with two operation groups; the bank operations are numbered "B-0001" and use template 3.
INSERT INTO [BROperGroups] ([ID], [ParentID], [GroupFlag], [Name], [OType], [Settings], [FormOID], [Parameters],
  [DefaultTemplateID], [BRTemplateID], [SerijaIndication], [Serija], [ANMask], [ANPrefix], [ANGroupBy], [ANCycle], [ANMinimal],
  [ANTemplate], [ANDateFormat]) VALUES
  (1, 0, 1, 'Įmonės operacijos', 'Group', '', NULL, '', 0, 0, 0, '', '', '', 0, 0, 0, '', ''),
  (2, 1, 0, 'Banko operacijos', 'O0201500', '', 'O0201500', '', 3, 1, 1, 'BNK', 'Prefix_AutoNumber', 'B', 0, 0, 0, '0000', ''),
  (3, 1, 0, 'Kasos operacijos', 'O0201500', '', 'O0201500', '', 4, 0, 0, '', '', '', 0, 0, 0, '', '');

-- A sale to the client, its payment to the bank and a cash income.
INSERT INTO [BROper] ([ID], [GUID], [LockGUID], [BROperGroupID], [FOIDR], [DateD], [Serija], [Number], [AutoNumber], [Comment],
  [VATRegisterIndication], [CreatedByUserName], [CreatedByUserOIDR], [CreationDate]) VALUES
  (1, 'C0000000-0000-0000-0000-000000000001', 'D0000000-0000-0000-0000-000000000001', 2, 'O0201500', '2026-11-12 00:00:00', 'BNK', 'B-0001', 1,
   'Apmokėjimas už prekes', 0, 'sa', 'O00014011', '2026-11-12 09:00:00'),
  (2, 'C0000000-0000-0000-0000-000000000002', 'D0000000-0000-0000-0000-000000000002', 3, 'O0201500', '2026-11-05 00:00:00', '', 'K-0001', 0,
   'Grynųjų įnešimas į kasą', 0, 'sa', 'O00014011', '2026-11-05 09:00:00'),
  (3, 'C0000000-0000-0000-0000-000000000003', 'D0000000-0000-0000-0000-000000000003', 3, 'O0201500', '2026-11-10 00:00:00', '', 'P-0001', 0,
   'Prekių pardavimas', 0, 'sa', 'O00014011', '2026-11-10 09:00:00');
INSERT INTO [BR] ([ID], [GUID], [BROperGUID], [DateD], [AccountD], [AccountC], [SumA], [Info], [RestoringSign], [TradeOperationType],
  [VATTariff], [VATReversed], [VATIndication], [VATFlag], [BRTemplateAccID], [BRTemplateOIDR]) VALUES
  (1, 'E0000000-0000-0000-0000-000000000001', 'C0000000-0000-0000-0000-000000000001', '2026-11-12 00:00:00', '2710', '2410', 120, '', 1, 0, 0, 0, 0, 0, 1, 'O02016003'),
  (2, 'E0000000-0000-0000-0000-000000000002', 'C0000000-0000-0000-0000-000000000002', '2026-11-05 00:00:00', '2720', '5000', 50, '', 1, 0, 0, 0, 0, 0, NULL, NULL),
  (3, 'E0000000-0000-0000-0000-000000000003', 'C0000000-0000-0000-0000-000000000003', '2026-11-10 00:00:00', '2410', '5000', 300, '', 1, 0, 0, 0, 0, 0, NULL, NULL);
INSERT INTO [BRProperties] ([BRGUID], [FOIDR], [ShowString], [Sign]) VALUES
  ('E0000000-0000-0000-0000-000000000001', 'O00001003', 'UAB "Klientas"', -1),
  ('E0000000-0000-0000-0000-000000000001', 'O02015003', 'P-0001 Prekių pardavimas', -1),
  ('E0000000-0000-0000-0000-000000000003', 'O00001003', 'UAB "Klientas"', 1);
INSERT INTO [BRComments] ([OID], [Name]) VALUES ('O0201500', 'Apmokėjimas už prekes'), ('O0201500', 'Avansas');

-- Buyers' debts are reconciled in "Pirkėjų skolų suderinimas", numbered "SA-001": the prefix is in the number, so the
-- group has no series of its own (the card and the printed number put the series before the number).
INSERT INTO [BROperDebtAdjustmentGroups] ([ID], [ParentID], [GroupFlag], [Name], [Serija], [IsFirms], [ClientGroupOIDR], [ANMask],
  [ANPrefix], [ANGroupBy], [ANCycle], [ANMinimal], [ANTemplate], [ANDateFormat]) VALUES
  (1, 0, 0, 'Pirkėjų skolų suderinimas', '', 1, '', 'Prefix_AutoNumber', 'SA', 0, 0, 0, '000', '');
INSERT INTO [BROperDebtAdjustmentGroupAccountSettings] ([BROperDebtAdjustmentGroupID], [Account], [IsDebt]) VALUES
  (1, '2410', 1), (1, '4430', 0);
INSERT INTO [BROperDebtAdjustments] ([ID], [BROperDebtAdjustmentGroupID], [Date], [Serija], [Number], [AutoNumber], [ClientOIDR]) VALUES
  (1, 1, '2026-10-31 00:00:00', '', 'SA-001', 1, 'O00001003');

-- The journals (BCReport3 reports of the bookkeeping, FOID O0200500, opened by their ReportType), one of each kind,
-- with the base class that CommonJournalUIO gives its reports (the journals' catalogue lists by it); the additional
-- bookkeeping reports (the same FOID, no base class): one of the report type that their catalogue offers (account
-- turnovers), with its columns and its account filter.
INSERT INTO [Reports3] ([ID], [ParentID], [GroupFlag], [GUID], [Name], [FOID], [ReportType], [FontName], [FontSize],
  [RowNumbers], [RowNumberWidth], [RowNumbersByGroups], [OnlyGroupingRows], [OnlyTotalRow], [GroupMode], [TopMargin],
  [LeftMargin], [RightMargin], [BottomMargin], [PageNumbering], [UserSignature], [CreationDateTime], [GridLinesVer],
  [GridLinesHor], [ReportFooter], [CheckUserPermissions], [PrintSettings], [BaseClass]) VALUES
  (101, 0, 0, 'C0A80041-0000-4000-8000-000000000001', 'Didžioji knyga', 'O0200500', 'MainJournalUIO', 'Arial', 9, 0, 1, 0, 0, 0, 1, 1, 2, 1, 1, 1, 0, 0, 1, 1, '', 0, 0, 'CommonJournalUIO'),
  (102, 0, 0, 'C0A80041-0000-4000-8000-000000000002', 'Finansinių operacijų žurnalas', 'O0200500', 'BROperLedgerUIO', 'Arial', 9, 0, 1, 0, 0, 0, 1, 1, 2, 1, 1, 1, 0, 0, 1, 1, '', 0, 0, 'CommonJournalUIO'),
  (103, 0, 0, 'C0A80041-0000-4000-8000-000000000003', 'Sąskaitos apyvartos žurnalas', 'O0200500', 'AccountTurnOverLedgerUIO', 'Arial', 9, 0, 1, 0, 0, 0, 1, 1, 2, 1, 1, 1, 0, 0, 1, 1, '', 0, 0, 'CommonJournalUIO'),
  (104, 0, 0, 'C0A80041-0000-4000-8000-000000000004', 'Kasos knyga', 'O0200500', 'CashJournalUIO', 'Arial', 9, 0, 1, 0, 0, 0, 1, 1, 2, 1, 1, 1, 0, 0, 1, 1, '', 0, 0, 'CommonJournalUIO'),
  (105, 0, 0, 'C0A80041-0000-4000-8000-000000000005', 'Pardavimų ir apmokėjimų žurnalas', 'O0200500', 'SaleAndPaymentsJournalUIO', 'Arial', 9, 0, 1, 0, 0, 0, 1, 1, 2, 1, 1, 1, 0, 0, 1, 1, '', 0, 0, 'CommonJournalUIO'),
  (106, 0, 0, 'C0A80041-0000-4000-8000-000000000006', 'Pirkimų ir mokėjimų žurnalas', 'O0200500', 'PurchaseAndPaymentJournalUIO', 'Arial', 9, 0, 1, 0, 0, 0, 1, 1, 2, 1, 1, 1, 0, 0, 1, 1, '', 0, 0, 'CommonJournalUIO'),
  (107, 0, 0, 'C0A80041-0000-4000-8000-000000000007', 'Sąskaitų apyvartos', 'O0200500', 'Report_AccountTurnover', 'Arial', 9, 0, 1, 0, 0, 0, 1, 1, 2, 1, 1, 1, 0, 0, 1, 1, '', 0, 0, NULL);
INSERT INTO [ReportColumns3] ([GUID], [ReportGUID], [Position], [Name], [Caption], [Width], [WidthInView], [Alignment],
  [Total], [GroupBy], [OrderBy], [Decimals], [DecimalsAll], [ZeroNotPreview]) VALUES
  ('C0A80042-0000-4000-8000-000000000001', 'C0A80041-0000-4000-8000-000000000007', 1, 'Account', 'Sąskaita', 2, 1134, 0, 0, 0, 1, NULL, 0, 0),
  ('C0A80042-0000-4000-8000-000000000002', 'C0A80041-0000-4000-8000-000000000007', 2, 'Name', 'Pavadinimas', 6, 3402, 0, 0, 0, 0, NULL, 0, 0),
  ('C0A80042-0000-4000-8000-000000000003', 'C0A80041-0000-4000-8000-000000000007', 3, 'Debit', 'Debetas', 2, 1134, 1, 1, 0, 0, 2, 0, 0),
  ('C0A80042-0000-4000-8000-000000000004', 'C0A80041-0000-4000-8000-000000000007', 4, 'Credit', 'Kreditas', 2, 1134, 1, 1, 0, 0, 2, 0, 0);
INSERT INTO [ReportFilters3] ([GUID], [ReportGUID], [Name], [ParOrder], [ParameterType], [Caption], [CaptionValue], [Value],
  [HeaderPeriod], [FilterRequired], [ParameterTypeExt], [RelatedOID], [IsCanGroupSelect]) VALUES
  ('C0A80043-0000-4000-8000-000000000001', 'C0A80041-0000-4000-8000-000000000007', 'AccountID', 1, 1, 'Sąskaita', '', '', 0, 0, 0, 'O0200400', 0);
-- A purchase of goods from the same firm (it also supplies), on the suppliers' account, for the purchases journal.
INSERT INTO [BRAccountPlan] ([ID], [ParentID], [GroupFlag], [Account], [Name], [Type], [BRAPropertyID]) VALUES
  (13, 1, 1, '20', 'Atsargos', 'D', NULL), (14, 13, 0, '2010', 'Prekės', 'D', NULL);
INSERT INTO [BROper] ([ID], [GUID], [LockGUID], [BROperGroupID], [FOIDR], [DateD], [Serija], [Number], [AutoNumber], [Comment],
  [VATRegisterIndication], [CreatedByUserName], [CreatedByUserOIDR], [CreationDate]) VALUES
  (4, 'C0000000-0000-0000-0000-000000000004', 'D0000000-0000-0000-0000-000000000004', 3, 'O0201500', '2026-11-20 00:00:00', '', 'T-0001', 0,
   'Prekių pirkimas', 0, 'sa', 'O00014011', '2026-11-20 09:00:00');
INSERT INTO [BR] ([ID], [GUID], [BROperGUID], [DateD], [AccountD], [AccountC], [SumA], [Info], [RestoringSign], [TradeOperationType],
  [VATTariff], [VATReversed], [VATIndication], [VATFlag], [BRTemplateAccID], [BRTemplateOIDR]) VALUES
  (4, 'E0000000-0000-0000-0000-000000000004', 'C0000000-0000-0000-0000-000000000004', '2026-11-20 00:00:00', '2010', '4430', 200, '', 1, 0, 0, 0, 0, 0, NULL, NULL);
INSERT INTO [BRProperties] ([BRGUID], [FOIDR], [ShowString], [Sign]) VALUES
  ('E0000000-0000-0000-0000-000000000004', 'O00001003', 'UAB "Klientas"', -1);
