-- Stand-in data (BCSqlServer): CTaxesUI's object header, two payer groups, three payers and their charges.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O0500100', 'Mokėtojai', 'TaxPayers');
INSERT INTO [TaxPayers] ([ID], [ParentID], [GroupFlag], [OType], [Name], [OwnCode], [Parameters], [EMail], [DeliveryByEmail]) VALUES
  (1, NULL, 1, 'G', 'Sodų bendrija "Ąžuolas"', 'AZ', NULL, NULL, 0),
  (2, NULL, 1, 'G', 'Garažų bendrija "Ratas"', 'RT', NULL, NULL, 0),
  (3, 1, 0, 'P', 'Petras Petraitis', NULL, 'Sklypas 12', 'petras@pastas.lt', 1),
  (4, 1, 0, 'P', 'Ona Onaitė', NULL, 'Sklypas 7', NULL, 0),
  (5, 2, 0, 'P', 'Jonas Jonaitis', NULL, 'Garažas 3', 'jonas@pastas.lt', 1);
INSERT INTO [TaxCharges] ([PayerID], [Date], [PaymentCode], [TaxName], [TotalDebt]) VALUES
  (3, '2024-01-31 00:00:00', '101', 'Nario mokestis', 20), (3, '2024-02-29 00:00:00', '102', 'Vandens mokestis', 5.5),
  (4, '2024-02-29 00:00:00', '101', 'Nario mokestis', 20), (5, '2024-02-29 00:00:00', '201', 'Garažo mokestis', 15);
