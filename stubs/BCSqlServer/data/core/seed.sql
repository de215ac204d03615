-- Stand-in data (BCSqlServer): seed rows - one firm (the one the database is registered to), its user, base currency.
INSERT INTO [Currencies] ([ID], [Code], [Name]) VALUES (1, 'EUR', 'Euras');

INSERT INTO [Firms] ([ID], [GroupFlag], [Name], [Code], [VATCode], [Street], [NameRegion], [PostCode], [NameCountry],
  [Tel], [email], [DirectorName], [DirectorTitle], [BaseCurrencyID], [IsMyFirm])
VALUES (1, 0, 'UAB "Bandymas"', '300000001', 'LT100000000011', 'Gedimino pr. 1', 'Vilnius', 'LT-01103', 'Lietuva',
  '+370 5 200 0000', 'info@bandymas.lt', 'Jonas Jonaitis', 'Direktorius', 1, 1);

-- The log-in user of BCSqlServer.ini (User=sa).
INSERT INTO [Users] ([ID], [LoginName], [Name], [LastName], [UsrTitle]) VALUES (1, 'sa', 'Sistemos', 'Administratorius', 'Administratorius');

INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES
  ('O0000100', 'Įmonės', 'Firms'), ('O0001401', 'Vartotojai', 'Users'), ('O0002200', 'Valiutos', 'Currencies');

INSERT INTO [BC_ObjectStructure] ([OID], [Name], [Caption], [Visible], [SortOrder], [StandardFlag], [GroupFlag], [Length]) VALUES
  ('O0000100', 'Name', 'Pavadinimas', 1, 1, 1, 1, 200), ('O0000100', 'Code', 'Kodas', 1, 2, 1, 0, 50),
  ('O0000100', 'VATCode', 'PVM kodas', 1, 3, 1, 0, 50);

INSERT INTO [BC_DBVersion] ([Upgrade], [SP]) VALUES (1, 0);

INSERT INTO [BC_Errors] ([ErrCode], [ErrDescriptionLT]) VALUES
  (547, 'Įrašas susietas su kitais duomenimis, todėl jo pakeisti ar ištrinti negalima.'),
  (2627, 'Toks įrašas jau yra.');

-- The system parts that the modules check (none registered: the stand-in registers nothing).
INSERT INTO [BC_SystemComponents] ([SystemID], [SystemName], [SystemComponentName], [RunsCount], [Type], [SystemCode]) VALUES
  ('0101', 'Personalas', 'Personalo kortelės', 1, 1, '0001'), ('0101', 'Personalas', 'Darbo laiko grafikai', 1, 1, '0002'),
  ('0101', 'Personalas', 'Nuobaudos', 1, 1, '0003'), ('0104', 'Prekyba', 'Priminimai dėl įsiskolinimo el. paštu', 1, 1, '0000'),
  ('0500', 'Tiksliniai atsiskaitymai', 'Mokėjimo pranešimai', 1, 1, '0000');
