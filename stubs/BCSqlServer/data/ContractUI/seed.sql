-- Stand-in data (BCSqlServer): ContractUI's object headers, status types (ContractUIO.enumStatuses), two contract types and four contracts
-- (S-003 for the trade documents, S-004 for the texts).
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O3010100', 'Sutartys', 'Contracts'),
  ('O3010201', 'Sutarčių tipai', 'ContractTypes');
INSERT INTO [ContractStatusTypes] ([ID], [Name]) VALUES (0, 'Galiojanti'), (1, 'Stebima'), (2, 'Stebimas pratęsimas'),
  (3, 'Pratęsta sutartis'), (4, 'Pasibaigęs pratęsimas');
INSERT INTO [ContractTypes] ([ID], [ParentID], [GroupFlag], [OType], [Name], [ANMask]) VALUES
  (1, 0, 1, 'Group', 'Pardavimo sutartys', ''), (2, 1, 0, 'T', 'Paslaugų sutartis', '');
INSERT INTO [Contracts] ([ID], [GUID], [ContractTypeID], [ContractNumber], [ContractDate], [DateFrom], [ContractObject], [State], [Fine], [ContractSum], [VATSum], [CurrencyID]) VALUES
  (1, 'C0000000-0000-0000-0000-000000000001', 2, 'S-001', '2026-01-05 00:00:00', '2026-01-05 00:00:00', 'Kompiuterių priežiūra', 0, 0.02, 1000, 210, 1),
  (2, 'C0000000-0000-0000-0000-000000000002', 2, 'S-002', '2026-03-01 00:00:00', '2026-03-01 00:00:00', 'Spausdintuvų nuoma', 0, 0.02, 500, 105, 1),
  (3, 'C0000000-0000-0000-0000-000000000003', 2, 'S-003', '2026-04-01 00:00:00', '2026-04-01 00:00:00', 'Kavos tiekimas', 0, 0.02, 300, 63, 1),
  (4, 'C0000000-0000-0000-0000-000000000004', 2, 'S-004', '2026-05-01 00:00:00', '2026-05-01 00:00:00', 'Svetainės kūrimas', 0, 0.02, 2000, 420, 1);
INSERT INTO [ContractSides] ([ContractGUID], [Sign], [FOIDR], [Responsible]) VALUES
  ('C0000000-0000-0000-0000-000000000001', 1, 'O00001003', 'Jonas'), ('C0000000-0000-0000-0000-000000000001', -1, 'O00001001', 'Sistemos Administratorius'),
  ('C0000000-0000-0000-0000-000000000003', 1, 'O00001003', 'Jonas'), ('C0000000-0000-0000-0000-000000000003', -1, 'O00001001', 'Sistemos Administratorius'),
  ('C0000000-0000-0000-0000-000000000004', 1, 'O00001003', 'Jonas'), ('C0000000-0000-0000-0000-000000000004', -1, 'O00001001', 'Sistemos Administratorius');
