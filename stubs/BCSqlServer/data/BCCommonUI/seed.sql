-- Stand-in data (BCSqlServer): BCCommonUI's object headers and a few rows for its jobs.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES
  ('O0000300', 'Bankai', 'Banks'), ('O0000500', 'Sąskaitos', 'Accounts'), ('O0002000', 'Adresai', 'FirmAddresses'),
  ('O0002100', 'Kontaktai', 'FirmContacts'), ('O0002400', 'Atsakingi vadybininkai', 'FirmServers'),
  ('O0002500', 'Veiklos', 'FirmActivities');

-- A group of clients with one client, its address, contact and account; banks.
INSERT INTO [Firms] ([ID], [ParentID], [GroupFlag], [Name], [Active]) VALUES (2, NULL, 1, 'Klientai', 1);
-- (The e-mail centre sends the client's documents to its e-mail.)
INSERT INTO [Firms] ([ID], [ParentID], [GroupFlag], [Name], [Code], [VATCode], [Street], [NameRegion], [Tel], [email], [Active])
VALUES (3, 2, 0, 'UAB "Klientas"', '300000002', 'LT100000000022', 'Laisvės al. 10', 'Kaunas', '+370 37 200 000', 'aktai@klientas.lt', 1);
INSERT INTO [Banks] ([ID], [Name], [Code], [SWIFT], [Country], [City], [Active]) VALUES
  (1, 'AB SEB bankas', '70440', 'CBVILT2X', 'Lietuva', 'Vilnius', 1), (2, 'Swedbank, AB', '73000', 'HABALT22', 'Lietuva', 'Vilnius', 1),
  (3, 'Senasis bankas', '99999', NULL, 'Lietuva', 'Vilnius', 0);
INSERT INTO [Accounts] ([FirmID], [FOIDR], [BankID], [AccountNumber], [MainAccountFlag]) VALUES
  (1, 'O00001001', 1, 'LT120000000000000001', 1), (3, 'O00001003', 2, 'LT730000000000000002', 1);
INSERT INTO [FirmAddresses] ([FirmID], [AddressType], [Region], [PostCode], [Street], [FlagMain]) VALUES
  (3, 'Buveinė', 'Kaunas', 'LT-44001', 'Laisvės al. 10', 1);
INSERT INTO [FirmContacts] ([FirmID], [Name], [LastName], [PersonalTitleID], [Phone], [Email], [FlagMain]) VALUES
  (3, 'Petras', 'Petraitis', 1, '+370 600 00000', 'petras@klientas.lt', 1);

-- The base currency's words and a second currency with a rate.
UPDATE [Currencies] SET [BaseCurrency] = 1, [State] = '', [OneCurr] = 'euras', [TwoCurr] = 'eurai', [TenCurr] = 'eurų',
  [GenderSmall] = 0, [OneSmall] = 'centas', [TwoSmall] = 'centai', [TenSmall] = 'centų' WHERE [Code] = 'EUR';
INSERT INTO [Currencies] ([ID], [Code], [Name], [State], [OneCurr], [TwoCurr], [TenCurr], [OneSmall], [TwoSmall], [TenSmall])
VALUES (2, 'USD', 'JAV doleris', 'JAV', 'doleris', 'doleriai', 'dolerių', 'centas', 'centai', 'centų');
INSERT INTO [DayRate] ([CurrencyID], [DateD], [Rate], [currencyRate]) VALUES (2, date('now') || ' 00:00:00', 0.905, 1.105);

-- Goods: a group with a good and a service; units.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O0000200', 'Prekės, paslaugos', 'Goods'),
  ('O0000400', 'Matavimo vienetai', 'GoodMeasures'), ('O0000600', 'Kainos', 'GoodPrices'),
  ('O0000700', 'Minimalūs kiekiai', 'GoodMinAmounts'), ('O0001000', 'Pakuotės', 'GoodPacks'),
  ('O0000800', 'Prekių šablonai', 'GoodBRTemplates'), ('O0001613', 'Atsargų šablonų tipai', 'GoodBRTemplateTypes');
INSERT INTO [GoodBRTemplateTypes] ([ID], [Code], [Name]) VALUES (1, 'SALE', 'Pardavimas'), (2, 'COST', 'Savikaina'),
  (3, 'PURCHASE', 'Pirkimas');
INSERT INTO [Goods] ([ID], [ParentID], [GroupFlag], [Name], [Active]) VALUES (1, 0, 1, 'Prekės', 1);
INSERT INTO [Goods] ([ID], [ParentID], [GroupFlag], [Code], [Name], [Active], [MeasureID], [CurrencyID], [Price], [VAT], [WithRest])
VALUES (2, 1, 0, 'P001', 'Kava', 1, 2, 1, 10.00, 21, 1), (3, 1, 0, 'S001', 'Konsultacija', 1, 3, 1, 50.00, 21, 0);
INSERT INTO [GoodMeasures] ([GoodID], [MeasureID], [Price], [Scale], [Scale2]) VALUES (2, 1, 5.00, 0.5, 2);
-- The good card's fields (GoodView's grid; a group shows those with GroupFlag 1), its BR template dialog's (frmGoodProperty:
-- O0000800) and the bank account dialog's (frmAccounts, PersonalBankAccountView: O0000500).
INSERT INTO [BC_ObjectStructure] ([OID], [Name], [Caption], [Visible], [SortOrder], [StandardFlag], [GroupFlag], [GroupCaption],
  [RelatedOID], [Length]) VALUES
  ('O0000200', 'Code', 'Kodas', 1, 1, 1, 1, 'Kodas', NULL, 50), ('O0000200', 'Name', 'Pavadinimas', 1, 2, 1, 1, 'Pavadinimas', NULL, 200),
  ('O0000200', 'MeasureID', 'Matavimo vienetas', 1, 3, 1, 0, NULL, 'O0001606', 0),
  ('O0000200', 'CurrencyID', 'Valiuta', 1, 4, 1, 0, NULL, 'O0002200', 0), ('O0000200', 'Price', 'Kaina', 1, 5, 1, 0, NULL, NULL, 0),
  ('O0000200', 'PriceWithVAT', 'Kaina su PVM', 1, 6, 1, 0, NULL, NULL, 0),
  ('O0000200', 'VATIndication', 'Apmokestinama PVM', 1, 7, 1, 0, NULL, NULL, 0),
  ('O0000200', 'VAT', 'Specifinis PVM, %', 1, 8, 1, 0, NULL, NULL, 0),
  ('O0000200', 'AmountPrecision', 'Kiekio tikslumas', 1, 9, 1, 0, NULL, NULL, 0),
  ('O0000200', 'Garanty', 'Garantija, mėn.', 1, 10, 1, 0, NULL, NULL, 50),
  ('O0000200', 'Comment', 'Pastabos', 1, 11, 1, 1, 'Pastabos', NULL, 500),
  ('O0000800', 'GoodBRTemplateTypeID', 'Atsargų šablono tipas', 1, 1, 1, 0, NULL, 'O0001613', 0),
  ('O0000800', 'BRTemplateID', 'Šablonas', 1, 2, 1, 0, NULL, 'O0201600', 0),
  ('O0000500', 'BankID', 'Bankas', 1, 1, 1, 0, NULL, 'O0000300', 0),
  ('O0000500', 'AccountNumber', 'Sąskaitos numeris', 1, 2, 1, 0, NULL, NULL, 50),
  ('O0000500', 'MainAccountFlag', 'Pagrindinė sąskaita', 1, 3, 1, 0, NULL, NULL, 0),
  ('O0000500', 'CardType', 'Kortelės tipas', 1, 4, 1, 0, NULL, NULL, 50),
  ('O0000500', 'CardNumber', 'Kortelės numeris', 1, 5, 1, 0, NULL, NULL, 50),
  ('O0000500', 'ValidFrom', 'Galioja nuo', 1, 6, 1, 0, NULL, NULL, 0), ('O0000500', 'ValidTo', 'Galioja iki', 1, 7, 1, 0, NULL, NULL, 0);

-- The settings rows and the fields the settings grid shows.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O0001800', 'Administravimas', 'AppSettingsSystem'),
  ('O0001801', 'Sistemos nustatymai', 'AppSettingsSystem'), ('O0001802', 'Prekių nustatymai', 'AppSettingsGoods'),
  ('O0001803', 'Prekybos nustatymai', 'AppSettingsTrade');
INSERT INTO [AppSettingsSystem] ([ID], [FirmName]) VALUES (1, 'UAB "Bandymas"');
INSERT INTO [AppSettingsGoods] ([ID], [StructuredCode]) VALUES (1, 0);
INSERT INTO [AppSettingsTrade] ([ID], [SupplierDisplayingLimitation]) VALUES (1, 0);
INSERT INTO [BC_ObjectStructure] ([OID], [Name], [Caption], [Visible], [SortOrder], [StandardFlag], [GroupFlag], [Length]) VALUES
  ('O0001801', 'FirmName', 'Įmonės pavadinimas ataskaitose', 1, 1, 1, 0, 200),
  ('O0001802', 'StructuredCode', 'Struktūrinis prekių kodas', 1, 1, 1, 0, 0),
  ('O0001803', 'SupplierDisplayingLimitation', 'Riboti tiekėjų rodymą', 1, 1, 1, 0, 0);

-- Reference kinds (object headers, the catalogue's list) and their rows.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O0001600', 'Žinynai', 'BC_ReferenceKinds'),
  ('O0001601', 'Destinacijos', 'BRDestinations'), ('O0001611', 'Kainų tipai', 'GoodPriceTypes'),
  ('O0001605', 'Sandėliai', 'Locations'), ('O0001606', 'Matavimo vienetai', 'Measures'),
  ('O0001615', 'Papildomos paskirtys', 'AdditionalDestinations'), ('O0001623', 'Pareigos', 'PersonalTitles'),
  ('O0001629', 'PVM tarifai', 'VATTariffs'), ('O0001632', 'Pakuočių kategorijos', 'GoodPackCategories'),
  ('O0001633', 'Pakuočių rūšys', 'GoodPackTypes'), ('O0001638', 'Dokumentų tipai', 'PersonalDocumentTypes');
INSERT INTO [BC_ReferenceKinds] ([OID], [Name], [Settings], [SortOrder]) VALUES ('O0001605', 'Sandėliai', '', 1),
  ('O0001606', 'Matavimo vienetai', '', 2), ('O0001615', 'Papildomos paskirtys', '', 3), ('O0001623', 'Pareigos', '', 4),
  ('O0001629', 'PVM tarifai', 'GroupsDisabled', 5), ('O0001632', 'Pakuočių kategorijos', 'GroupsDisabled', 6),
  ('O0001633', 'Pakuočių rūšys', 'GroupsDisabled', 7), ('O0001638', 'Dokumentų tipai', 'GroupsDisabled', 8);
INSERT INTO [Locations] ([ID], [Code], [Name]) VALUES (1, 'C', 'Centrinis sandėlis');
INSERT INTO [Measures] ([ID], [Code], [Name]) VALUES (1, 'vnt', 'vnt.'), (2, 'kg', 'kg'), (3, 'val', 'val.');
INSERT INTO [GoodPackCategories] ([ID], [Code], [Name]) VALUES (1, 'D', 'Dėžė');
INSERT INTO [GoodPackTypes] ([ID], [Code], [Name]) VALUES (1, 'K', 'Kartoninė');
INSERT INTO [PersonalTitles] ([ID], [ParentID], [GroupFlag], [Code], [Name]) VALUES (1, 0, 0, 'DIR', 'Direktorius'),
  (2, 0, 0, 'BUH', 'Buhalteris');
INSERT INTO [PersonalDocumentTypes] ([ID], [Code], [Name], [IsRequiredSignature]) VALUES (1, 'INSTR', 'Pareiginė instrukcija', 1);
-- A title's two documents, the first with its end date.
INSERT INTO [PersonalTitleDocuments] ([ID], [PersonalTitleID], [PersonalDocumentTypeID], [Note], [ValidTo], [DocumentName]) VALUES
  (1, 1, 1, 'Direktoriaus instrukcija', '2030-12-31 00:00:00', 'instrukcija.docx'), (2, 1, 1, 'Įgaliojimų aprašas', NULL, 'igaliojimai.docx');
INSERT INTO [VATTariffs] ([ID], [Code], [Name], [Value], [DateFrom]) VALUES (1, '21', 'Standartinis tarifas', 21, '2009-09-01 00:00:00');
INSERT INTO [AdditionalDestinations] ([ID], [ParentID], [GroupFlag], [Name]) VALUES (1, 0, 1, 'Paskirtys');
INSERT INTO [BC_ObjectStructure] ([OID], [Name], [Caption], [Visible], [SortOrder], [StandardFlag], [GroupFlag], [RelatedOID], [Length]) VALUES
  ('O0001605', 'Code', 'Kodas', 1, 1, 1, 0, NULL, 20), ('O0001605', 'Name', 'Pavadinimas', 1, 2, 1, 0, NULL, 100),
  ('O0001606', 'Code', 'Kodas', 1, 1, 1, 0, NULL, 20), ('O0001606', 'Name', 'Pavadinimas', 1, 2, 1, 0, NULL, 50),
  ('O0001623', 'Code', 'Kodas', 1, 1, 1, 0, NULL, 20), ('O0001623', 'Name', 'Pavadinimas', 1, 2, 1, 0, NULL, 200),
  ('O0001629', 'Name', 'Pavadinimas', 1, 1, 1, 0, NULL, 100), ('O0001629', 'Value', 'Tarifas, %', 1, 2, 1, 0, NULL, 0),
  ('O0001629', 'DateFrom', 'Galioja nuo', 1, 3, 1, 0, NULL, 0),
  ('O0001632', 'Name', 'Pavadinimas', 1, 1, 1, 0, NULL, 100), ('O0001633', 'Name', 'Pavadinimas', 1, 1, 1, 0, NULL, 100),
  ('O0001638', 'Name', 'Pavadinimas', 1, 1, 1, 0, NULL, 100);

-- Persons: a group with a person, an address and an account (the staff rows are PersonalUI's and SalaryUI's).
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O0001402', 'Asmenys', 'Persons'), ('O0002600', 'Adresai', 'UserAddresses'),
  ('O0001622', 'Adresų tipai', 'FirmAddressTypes');
INSERT INTO [Persons] ([ID], [ParentID], [GroupFlag], [Name], [LastName]) VALUES (1, 0, 1, 'Klientai', ''),
  (2, 1, 0, 'Jonas', 'Petrauskas');
INSERT INTO [FirmAddressTypes] ([ID], [Code], [Name]) VALUES (1, 'G', 'Gyvenamoji'), (2, 'K', 'Korespondencijos');
INSERT INTO [UserAddresses] ([User02ID], [AddressTypeID], [Region], [PostCode], [Street], [Building], [FlagMain]) VALUES
  (2, 1, 'Vilnius', 'LT-01100', 'Pilies g.', '5', 1);
INSERT INTO [Accounts] ([FOIDR], [BankID], [AccountNumber], [MainAccountFlag]) VALUES ('O00014022', 1, 'LT120000000000000099', 1);
INSERT INTO [BC_ObjectStructure] ([OID], [Name], [Caption], [Visible], [SortOrder], [StandardFlag], [GroupFlag], [Length]) VALUES
  ('O0001401', 'Name', 'Vardas', 1, 1, 1, 0, 50), ('O0001401', 'LastName', 'Pavardė', 1, 2, 1, 0, 50),
  ('O0001401', 'UsrTitle', 'Pareigos', 1, 3, 1, 0, 100),
  ('O0001402', 'Name', 'Vardas', 1, 1, 1, 0, 50), ('O0001402', 'LastName', 'Pavardė', 1, 2, 1, 0, 50),
  ('O0001402', 'PersCode', 'Asmens kodas', 1, 3, 1, 0, 20);
INSERT INTO [BC_ObjectStructure] ([OID], [Name], [Caption], [Visible], [SortOrder], [StandardFlag], [GroupFlag], [RelatedOID], [Length]) VALUES
  ('O0002600', 'AddressTypeID', 'Tipas', 1, 1, 1, 0, 'O0001622', 0), ('O0002600', 'Region', 'Gyvenvietė', 1, 2, 1, 0, NULL, 100),
  ('O0002600', 'PostCode', 'Indeksas', 1, 3, 1, 0, NULL, 20), ('O0002600', 'Street', 'Gatvė', 1, 4, 1, 0, NULL, 200),
  ('O0002600', 'Building', 'Namo num.', 1, 5, 1, 0, NULL, 20), ('O0002600', 'Room', 'Patalpos num.', 1, 6, 1, 0, NULL, 20),
  ('O0002600', 'Phone', 'Telefonas', 1, 7, 1, 0, NULL, 50), ('O0002600', 'Fax', 'Faksas', 1, 8, 1, 0, NULL, 50),
  ('O0002600', 'EMail', 'El. paštas', 1, 9, 1, 0, NULL, 100), ('O0002600', 'FlagMain', 'Pagrindinis', 1, 10, 1, 0, NULL, 0);

-- A role with one user; the components of BCCommonUI's catalogues and the permissions its views ask for; a folder is the
-- layout's own component (its SCName, which BCSideView checks).
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O0001500', 'Saugumas', 'SecUsers'), ('O0000900', 'Komponentai', 'BC_Components');
INSERT INTO [SecUsers] ([ID], [ParentID], [Name], [UserID]) VALUES (1, 0, 'Buhalteriai', NULL), (2, 1, 'buhalteris', NULL);
INSERT INTO [BC_Logins] ([Name], [Password]) VALUES ('buhalteris', NULL);
INSERT INTO [BC_Components] ([ID], [ParentID], [ComponentID], [Name], [Type], [Icon], [SortOrder]) VALUES
  (1, 0, 'COMLayout', 'Bendrieji duomenys', 0, 'stdClose', 1), (2, 0, 'STDLayout', 'Standartiniai', 0, 'stdClose', 2),
  (10, 1, 'CFirms', 'Įmonės', 1, 'O0000100', 1), (11, 1, 'CBanks', 'Bankai', 1, 'O0000300', 2),
  (12, 1, 'CGoods', 'Prekės, paslaugos', 1, 'Good', 3), (13, 1, 'CReference', 'Žinynai', 1, 'Reference', 4),
  (14, 1, 'CCurrency', 'Valiutos', 1, 'O0002200', 5), (15, 1, 'CFirmsAC', 'Įmonių sąskaitos', 2, NULL, 6),
  (16, 1, 'CFirmsCH', 'Įmonių pavadinimų keitimas', 2, NULL, 7), (17, 1, 'CGoodsPT', 'Prekių kainos', 2, NULL, 8),
  (20, 2, 'CPersonal', 'Vartotojai', 1, 'Users', 1), (21, 2, 'CPerson', 'Asmenys', 1, 'Persons', 2),
  (22, 2, 'CSecurity', 'Saugumas', 1, NULL, 3), (23, 2, 'CAdmin', 'Administravimas', 1, NULL, 4);

-- Two periodic procedures, one failed run.
INSERT INTO [BC_ScheduledJobs] ([ID], [Name], [Description], [ProcedureName], [IsEnabled], [FirstRunOn], [IsRepeatable], [NextRunOn],
  [LastStartOn], [LastRunOn], [LastRunOK]) VALUES
  (1, 'Skolų perskaičiavimas', 'Perskaičiuoja klientų skolas.', 'BC_RecalculateDebts', 1, '2024-01-01 02:00:00', 1, '2024-01-02 02:00:00', '2024-01-01 02:00:00', '2024-01-01 02:01:00', 1),
  (2, 'Valiutų kursų atnaujinimas', 'Įrašo dienos valiutų kursus.', 'BC_UpdateRates', 0, '2024-01-01 03:00:00', 1, NULL, '2024-01-01 03:00:00', '2024-01-01 03:00:05', 0);
INSERT INTO [BC_ScheduledJobsHistory] ([ScheduledJobID], [ErrorDate], [ErrorNumber], [ErrorLine], [ErrorMessage]) VALUES
  (2, '2024-01-01 03:00:05', 50000, 12, 'Nepavyko gauti kursų.');
INSERT INTO [BC_ServiceState] ([ID], [State]) VALUES (1, 1);

-- A template group for firms.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O0005000', 'Dokumentai', 'ExportDocuments');
INSERT INTO [ExportDocuments] ([ID], [ParentID], [GroupFlag], [Name], [TYPE], [FOID]) VALUES (1, 0, 1, 'Sutartys', 'TEMPL', 'O0000100');
INSERT INTO [GoodPriceTypes] ([ID], [Code], [Name]) VALUES (1, 'SUT', 'Sutartinė kaina');
