-- Stand-in data (BCSqlServer): RenterUI's object headers and a small rented building: a street, a building with three
-- premises, three tax types with tariffs (rent by area, electricity by meter, waste as a building tax); renter clients
-- (firms 2001-2003): two in groups, the first renting premise 1 with rent, electricity and the building tax, its
-- October 2024 meter reading and November 2024 rent calculated; the third without premises; two more (firms 2004, 2005)
-- renting premise 3 and a fourth premise of the second building, each with rent; from 2025 the fifth client also rents a fifth
-- premise (rent, electricity) and the fourth a sixth one (rent, electricity); destinations, discounts, the calculation settings.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES
  ('O1200100', 'Klientai', 'RenterClients'), ('O1200200', 'Mokesčiai', 'RenterTaxTypes'), ('O1200300', 'Nuolaidos', 'RenterDiscounts'),
  ('O1200400', 'Adresai', 'RenterObjectAddress'), ('O1200500', 'Gatvės', 'RenterStreets'), ('O1200600', 'Patalpos', 'RenterObjectAddressAreas'),
  ('O1200700', 'Paskirtys', 'RenterDestinations'), ('O0001617', 'Savivaldybės', 'Municipalities'), ('O0001619', 'Gyvenvietės', 'Regions');

INSERT INTO [Municipalities] ([ID], [Code], [Name]) VALUES (1, '13', 'Vilniaus m. sav.');
INSERT INTO [Regions] ([ID], [Code], [Name], [MunicipalityID]) VALUES (1, 'VLN', 'Vilnius', 1);
INSERT INTO [RenterStreets] ([ID], [ParentID], [GroupFlag], [Code], [Name], [RegionID]) VALUES
  (1, 0, 0, 'GED', 'Gedimino pr.', 1), (2, 0, 0, 'PIL', 'Pilies g.', 1);
INSERT INTO [RenterObjectAddress] ([ID], [StreetID], [FirmID], [BuildingNumber], [CorpsNumber], [MailIndex]) VALUES
  (1, 1, 1, '5', '', 'LT-01103'), (2, 2, 1, '12', '', 'LT-01123');
INSERT INTO [RenterObjectAddressAreas] ([ID], [RenterObjectAddressID], [Number], [ClientArea], [CommonArea], [Description], [ValidFrom], [DestinationID]) VALUES
  (1, 1, '1', 50, 60, 'Biuras', '2024-01-01 00:00:00', 1), (2, 1, '2', 30, 30, 'Parduotuvė', '2024-01-01 00:00:00', 2),
  (3, 2, '1', 80, 90, 'Sandėlis', '2024-01-01 00:00:00', NULL), (4, 2, '2', 40, 40, 'Dirbtuvės', '2024-01-01 00:00:00', NULL),
  (5, 2, '3', 20, 20, 'Kontora', '2024-01-01 00:00:00', NULL), (6, 2, '4', 35, 35, 'Garažas', '2024-01-01 00:00:00', NULL);
INSERT INTO [RenterGroupTemplates] ([ID], [Text]) VALUES (1, 'Komunaliniai mokesčiai');
INSERT INTO [RenterDestinations] ([ID], [Code], [Name]) VALUES (1, 'BIU', 'Biuras'), (2, 'PREK', 'Prekyba');
INSERT INTO [RenterDiscounts] ([ID], [ParentID], [GroupFlag], [Name], [Percent]) VALUES (1, 0, 0, 'Pensininkams', 10), (2, 0, 0, 'Daugiavaikėms šeimoms', 20);

-- Goods the tax types sell (BCCommonUI's table; group 1 "Prekės").
INSERT INTO [Goods] ([ID], [ParentID], [GroupFlag], [Code], [Name], [Active], [MeasureID], [CurrencyID], [Price], [VAT], [WithRest], [AmountPrecision]) VALUES
  (2001, 1, 0, 'NUOMA', 'Patalpų nuoma', 1, 1, 1, 0, 21, 0, 2), (2002, 1, 0, 'ELEKTRA', 'Elektros energija', 1, 1, 1, 0, 21, 0, 0),
  (2003, 1, 0, 'SIUK', 'Šiukšlių išvežimas', 1, 1, 1, 0, 21, 0, 2), (2004, 1, 0, 'DELSP', 'Delspinigiai', 1, 1, 1, 0, 0, 0, 2);
INSERT INTO [RenterTaxTypes] ([ID], [ParentID], [GroupFlag], [Name], [PeriodicityByMonth], [InputType], [GoodId], [MeasureId], [MunicipalityID]) VALUES
  (1, 0, 1, 'Komunaliniai mokesčiai', 1, 1, NULL, NULL, NULL), (2, 1, 0, 'Nuoma', 1, 1, 2001, 1, 1), (3, 1, 0, 'Elektra', 1, 0, 2002, 1, 1),
  (4, 1, 0, 'Šiukšlių išvežimas', 1, 1, 2003, 1, 1);
INSERT INTO [RenterTaxTariffs] ([RenterTaxID], [ValidFrom], [ValidTo], [Tariff], [TariffFullPeriod]) VALUES
  (2, '2024-01-01 00:00:00', NULL, 5, 5), (3, '2024-01-01 00:00:00', NULL, 0.2, 0.2), (4, '2024-01-01 00:00:00', NULL, 0.1, 0.1);
INSERT INTO [RenterAddressTaxes] ([ID], [RenterAddressID], [RenterTaxTypeID], [ValidFrom], [DistributionType]) VALUES (1, 1, 4, '2024-01-01 00:00:00', 0);

INSERT INTO [Firms] ([ID], [ParentID], [GroupFlag], [Name], [Code], [Street], [NameRegion], [email], [Active], [LimitDays]) VALUES
  (2001, NULL, 0, 'UAB "Nuomininkas"', '300002001', 'Gedimino pr. 5-1', 'Vilnius', 'saskaitos@nuomininkas.lt', 1, 14),
  (2002, NULL, 0, 'UAB "Sandėliai"', '300002002', 'Pilies g. 12-1', 'Vilnius', NULL, 1, 30),
  (2003, NULL, 0, 'UAB "Parduotuvė"', '300002003', 'Gedimino pr. 5-2', 'Vilnius', NULL, 1, 30),
  (2004, NULL, 0, 'UAB "Dažai"', '300002004', 'Pilies g. 12-1', 'Vilnius', NULL, 1, 30),
  (2005, NULL, 0, 'UAB "Remontas"', '300002005', 'Pilies g. 12-2', 'Vilnius', NULL, 1, 30);
INSERT INTO [RenterClients] ([ID], [ParentID], [GroupFlag], [Name], [ClientOIDR], [ClientInternalCode], [ValidFrom], [InvoiceDeliveryType]) VALUES
  (1, 0, 1, 'Nuomininkai', NULL, NULL, NULL, 0), (2, 0, 1, 'Sandėlių nuomininkai', NULL, NULL, NULL, 0),
  (3, 1, 0, NULL, 'O00001002001', 1001, '2024-01-01 00:00:00', 1), (4, 2, 0, NULL, 'O00001002002', 1002, '2024-01-01 00:00:00', 0),
  (5, 0, 0, NULL, 'O00001002003', 1003, '2024-01-01 00:00:00', 0), (6, 0, 0, NULL, 'O00001002004', 1004, '2024-01-01 00:00:00', 0),
  (7, 0, 0, NULL, 'O00001002005', 1005, '2024-01-01 00:00:00', 0);
INSERT INTO [RenterAreaClients] ([ID], [RenterAddressAreaID], [RenterClientID], [ClientArea], [IncludeInCount], [ValidFrom]) VALUES
  (1, 1, 3, 50, 0, '2024-01-01 00:00:00'), (2, 3, 4, 80, 0, '2024-01-01 00:00:00'), (3, 3, 6, 40, 0, '2024-01-01 00:00:00'),
  (4, 4, 7, 40, 0, '2024-01-01 00:00:00'), (5, 5, 7, 20, 0, '2025-01-01 00:00:00'), (6, 6, 6, 35, 0, '2025-01-01 00:00:00');
INSERT INTO [RenterAreaTaxes] ([ID], [RenterAddressAreaID], [RenterAreaClientID], [RenterTaxTypeID], [RenterAddressTaxID], [ValidFrom], [IndividualValue]) VALUES
  (1, 1, 1, 2, NULL, '2024-01-01 00:00:00', NULL), (2, 1, 1, 3, NULL, '2024-01-01 00:00:00', 0), (3, 1, 1, 4, 1, '2024-01-01 00:00:00', NULL),
  (4, 3, 2, 2, NULL, '2024-01-01 00:00:00', NULL), (5, 3, 3, 2, NULL, '2024-01-01 00:00:00', NULL), (6, 4, 4, 2, NULL, '2024-01-01 00:00:00', NULL),
  (7, 5, 5, 2, NULL, '2025-01-01 00:00:00', NULL), (8, 5, 5, 3, NULL, '2025-01-01 00:00:00', 0), (9, 6, 6, 2, NULL, '2025-01-01 00:00:00', NULL),
  (10, 6, 6, 3, NULL, '2025-01-01 00:00:00', 0);
INSERT INTO [RenterTaxValues] ([RenterAreaTaxID], [RenterClientID], [DateFrom], [DateTo], [Tariff], [Value], [SumA], [CounterFrom],
  [CounterValue], [CreateDate], [CreatedByUser]) VALUES
  (1, 3, '2024-11-01', '2024-11-30', 5, 50, 250, NULL, NULL, '2024-12-01 10:00:00', 'Sistemos Administratorius'),
  (2, 3, '2024-10-01', '2024-10-31', 0.2, 80, 16, 100, 180, '2024-11-01 10:00:00', 'Sistemos Administratorius');

-- The calculation settings (frmSettings): goods group for new tax types, TradeUI's sales group for the invoices.
INSERT INTO [BC_GlobalSettings] ([Section], [Key], [Value]) VALUES ('RenterTaxCalculation', 'GoodGroup', 'O00002001'),
  ('RenterTaxCalculation', 'DocumentGroup', 'O10002003');

-- The first client's August 2024 rent invoice (TradeUI's sales group), due 2024-09-15, of which 100 was paid on 2024-10-15.
INSERT INTO [Documents] ([ID], [GUID], [DocumentGroupID], [OType], [DocumentTypeCode], [Date], [PayDate], [ManagerID], [AddresseeOIDR],
  [CurrencyID], [VATFactor], [Serija], [Number], [Info], [RestoringSign], [CreatedByUserName]) VALUES
  (101, '5B1A3C10-0000-4000-8000-000000001201', 3, 'SALE', 'SALE', '2024-09-01 00:00:00', '2024-09-15 00:00:00', 1, 'O00001002001', 1, 0,
  'BND', 'PR-0101', '', 1, 'sa');
INSERT INTO [Sales] ([ID], [GUID], [DocumentGUID], [GoodID], [MeasureID], [Amount], [AmountMeasure], [AmountFlag], [Price], [VATFactor], [VATFlag], [SumA])
  VALUES (101, '5B1A3C10-0000-4000-8000-000000001211', '5B1A3C10-0000-4000-8000-000000001201', 2001, 1, 50, 50, 0, 5, 0, 0, 250);
INSERT INTO [RenterTaxValues] ([RenterAreaTaxID], [RenterClientID], [DateFrom], [DateTo], [Tariff], [Value], [SumA], [CreateDate], [CreatedByUser],
  [DocumentGUID]) VALUES (1, 3, '2024-08-01', '2024-08-31', 5, 50, 250, '2024-09-01 10:00:00', 'Sistemos Administratorius',
  '5B1A3C10-0000-4000-8000-000000001201');
INSERT INTO [RenterExportedInvoices] ([ID], [DocumentGUID], [RenterClientId]) VALUES (1, '5B1A3C10-0000-4000-8000-000000001201', 3);
INSERT INTO [RenterInvoicePayments] ([RenterExportedInvoiceID], [DatePayment], [Number], [SumCover], [Comment]) VALUES
  (1, '2024-10-15 00:00:00', 'BANK-0015', 100, 'Dalinis apmokėjimas');
