-- Stand-in data (BCSqlServer): PersonalUI's object headers, two departments, a staff group, three employees (one dismissed) with a
-- contract, family, education and salary norm of the first, order categories and types, and one order.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES
  ('O0001624', 'Tautybės', 'PersonalNationalities'), ('O0001625', 'Nedarbingumo grupės', 'PersonalInvalidityTypes'),
  ('O0001626', 'Nedarbingumo priežastys', 'PersonalIllnessTypes'), ('O0001627', 'Išsilavinimas', 'PersonalEducationTypes'),
  ('O0100100', 'Personalas', 'Users'), ('O0001604', 'Skyriai', 'PersonalDepartments'),
  ('O0001635', 'Darbo sutarčių tipai', 'PersonalContractTypes'), ('O0001636', 'Darbo laiko trukmė', 'PersonalWorkDurations'),
  ('O0101000', 'Šeimos nariai', 'PersonalFamily'), ('O0101100', 'Išsilavinimas', 'PersonalEducation'),
  ('O0101400', 'Nedarbingumo grupė', 'PersonalInvalidity'), ('O0101500', 'Nedarbingumo pažymėjimai', 'PersonalIllness'),
  ('O0101600', 'Investicinis draudimas', 'PersonalInsurance'), ('O0101700', 'Nepagrindinė darbovietė', 'PersonalNotMainWorkPlace'),
  ('O0101800', 'Socialinės lėšos', 'SocialFundUsers'), ('O0101200', 'Darbo sutartys', 'PersonalContracts'),
  ('O0100600', 'Įsakymų tipai', 'PersonalOrderTypes'), ('O0100700', 'Įsakymai', 'PersonalOrders'),
  ('O0001618', 'Valstybės', 'Countries');

INSERT INTO [PersonalDepartments] ([ID], [ParentID], [GroupFlag], [OType], [Code], [Name], [DateMain], [DatePrimary]) VALUES
  (1, 0, 0, 'T', 'ADM', 'Administracija', NULL, NULL), (2, 0, 0, 'T', 'GAM', 'Gamyba', '2020-12-31 00:00:00', '2021-03-31 00:00:00');
INSERT INTO [PersonalContractTypes] ([ID], [ParentID], [GroupFlag], [OType], [Code], [Name]) VALUES
  (1, 0, 0, 'T', 'N', 'Neterminuota'), (2, 0, 0, 'T', 'T', 'Terminuota');
INSERT INTO [PersonalWorkDurations] ([ID], [ParentID], [GroupFlag], [OType], [Code], [Name]) VALUES (1, 0, 0, 'T', '40', '40 val. per savaitę');
INSERT INTO [Countries] ([ID], [Code], [Name], [DailyAllowanceNorm]) VALUES (1, 'LT', 'Lietuva', NULL), (2, 'LV', 'Latvija', 50);
INSERT INTO [PersonalNationalities] ([ID], [Code], [Name], [NameForWomens]) VALUES (1, 'LT', 'lietuvis', 'lietuvė'), (2, 'LV', 'latvis', 'latvė');
INSERT INTO [PersonalInvalidityTypes] ([ID], [Code], [Name]) VALUES (1, '1', 'I grupė'), (2, '2', 'II grupė');
INSERT INTO [PersonalIllnessTypes] ([ID], [Code], [Name]) VALUES (1, '01', 'Liga'), (2, '02', 'Buitinė trauma');
INSERT INTO [PersonalEducationTypes] ([ID], [Code], [Name]) VALUES (1, 'A', 'Aukštasis'), (2, 'V', 'Vidurinis');

-- A staff group (a user with GroupFlag 1) that the first employee belongs to.
INSERT INTO [Users] ([ID], [LoginName], [Name], [LastName], [GroupFlag], [OType]) VALUES (700, 'grupe.vadovai', 'Vadovai', '', 1, 'UserGroup');
INSERT INTO [Users] ([ID], [LoginName], [Name], [LastName], [UsrTitle], [GUID], [DepartmentID], [TitleID], [PersonalNumber],
  [UsrAccDate], [UsrRelDate], [GimimoData], [UsrPersCode], [Sex], [FamilyStatus], [Telephone], [OType], [ParentID], [EducationID], [NationalityID],
  [CitizenshipID]) VALUES
  (701, 'petras.p', 'Petras', 'Petraitis', 'Direktorius', '70100000-0000-0000-0000-000000000701', 2, 1, '0007',
   '2019-02-01 00:00:00', NULL, '1980-05-17 00:00:00', '38005170000', 0, 2, '+370 600 11111', 'User', 700, 1, 1, 1),
  (702, 'ona.o', 'Ona', 'Onaitė', 'Buhalterė', '70200000-0000-0000-0000-000000000702', 1, 2, '0008', '2021-09-01 00:00:00', NULL, '1990-11-02 00:00:00',
   '', 1, 0, NULL, 'User', 0, 2, 1, NULL),
  (703, 'jurgis.j', 'Jurgis', 'Jurgaitis', 'Meistras', '70300000-0000-0000-0000-000000000703', 2, NULL, '0003', '2015-01-05 00:00:00', '2022-06-30 00:00:00',
   '1975-01-20 00:00:00', '37501200000', 0, 0, NULL, 'User', 0, NULL, NULL, NULL);
INSERT INTO [PersonalFamily] ([ID], [UserID], [Name], [LastName], [BirthDay], [RelationshipMode], [Comment]) VALUES
  (1, 701, 'Lukas', 'Petraitis', '2010-04-12 00:00:00', 0, NULL);
INSERT INTO [PersonalEducation] ([ID], [UserID], [DateFrom], [DateTo], [Institution], [Speciality], [Document]) VALUES
  (1, 701, '1998-09-01 00:00:00', '2002-06-30 00:00:00', 'Vilniaus universitetas', 'Ekonomika', 'Bakalauro diplomas');

INSERT INTO [PersonalContracts] ([ID], [GUID], [UserID], [Number], [ContractDate], [ValidFromDate], [WorkFromDate], [ContractType],
  [PersonalContractTypeID], [TestPeriod], [TitleID], [DepartmentID], [WorkDuration], [MainContractIndication], [HolidaysRestDate],
  [HolidaysRest], [HolidaysNorm], [CalculateExtraHolidays], [SalaryTypeIndication], [MonthTariff], [HourTariff], [Percentage], [EtatKoeff]) VALUES
  (1, '70100000-0000-0000-0000-000000000001', 701, 'DS-7', '2019-01-28 00:00:00', '2019-02-01 00:00:00', '2019-02-01 00:00:00',
   'Neterminuota', 1, '3 mėn.', 1, 2, '40 val. per savaitę', 1, '2019-01-31 00:00:00', 0, 28, 0, 0, 1500, 0, 1, 1);
INSERT INTO [PersonalContractHolidays] ([GUID], [PersonalContractGUID], [DateFrom], [HolidaysNorm]) VALUES
  ('70100000-0000-0000-0000-000000000101', '70100000-0000-0000-0000-000000000001', '2019-02-01 00:00:00', 28);

INSERT INTO [PersonalTimeCodes] ([ID], [ParentID], [GroupFlag], [Code], [Name]) VALUES
  (1, 0, 0, 'A', 'Kasmetinės atostogos'), (2, 0, 0, 'NS', 'Nemokamos atostogos'), (3, 0, 0, 'L', 'Liga');
INSERT INTO [SocialFundTimeCodes] ([PersonalTimeCodeID], [WithInterval], [Days]) VALUES (2, 0, 0), (3, 1, 30);

INSERT INTO [PersonalOrderCategories] ([ID], [Code], [Name], [InterfaceType], [SortOrder], [TimeIndicationCode]) VALUES
  (1, 'EMPLOY', 'Priėmimas į darbą', 'EMPLOY', 1, NULL), (2, 'WORK_CONTRACT', 'Darbo sutarties pakeitimas', 'WORK_CONTRACT', 50, NULL),
  (3, 'DISMISS', 'Atleidimas iš darbo', 'DISMISS', 99, NULL), (4, 'HOLIDAY_YEARLY', 'Kasmetinės atostogos', 'HOLIDAY_YEARLY', 100, 'A'),
  (5, 'HOLIDAY_RECALL', 'Atšaukimas iš atostogų', 'HOLIDAY_RECALL', 110, 'A'), (6, 'PENALTY', 'Nuobauda', 'PENALTY', 300, NULL),
  (7, 'BUSINESS_TRIP', 'Komandiruotė', 'BUSINESS_TRIP', 310, NULL), (8, 'OTHER', 'Kiti įsakymai', 'Period', 400, NULL);
INSERT INTO [PersonalOrderTypes] ([ID], [ParentID], [GroupFlag], [OType], [Name], [OrderCategoryID], [ANMask], [ANPrefix]) VALUES
  (1, 0, 1, 'Group', 'Personalo įsakymai', NULL, NULL, NULL), (2, 1, 0, 'OrderType', 'Priėmimas į darbą', 1, 'Prefix_AutoNumber', 'P'),
  (3, 1, 0, 'OrderType', 'Kasmetinės atostogos', 4, NULL, NULL), (4, 1, 0, 'OrderType', 'Kvalifikacijos kėlimas', 8, 'Prefix_AutoNumber', 'K'),
  (5, 1, 0, 'OrderType', 'Atleidimas iš darbo', 3, 'Prefix_AutoNumber', 'A');

INSERT INTO [PersonalOrders] ([ID], [GUID], [OType], [Name], [OrderTypeID], [Number], [AutoNumber], [DateD], [DateFrom]) VALUES
  (1, '70100000-0000-0000-0000-000000001001', 'Order', 'Priėmimas į darbą', 2, 'P-1', 1, '2019-01-28 00:00:00', '2019-02-01 00:00:00');
INSERT INTO [PersonalOrderMembers] ([ID], [GUID], [OrderGUID], [UserID], [PersonalContractID], [DateFrom]) VALUES
  (1, '70100000-0000-0000-0000-000000002001', '70100000-0000-0000-0000-000000001001', 701, 1, '2019-02-01 00:00:00');
INSERT INTO [SalaryPersonalNorms] ([ID], [GUID], [PersonalOrderGUID], [PersonalID], [PersonalContractID], [DateFrom], [DateTo],
  [TitleID], [DepartmentID], [SalaryTypeIndication], [MonthTariff], [HourTariff], [EtatKoeff], [Percentage]) VALUES
  (1, '70100000-0000-0000-0000-000000003001', '70100000-0000-0000-0000-000000002001', 701, 1, '2019-02-01 00:00:00',
   '2999-12-31 00:00:00', 1, 2, 0, 1500, 0, 1, 1);
-- An extra charge of the first employee (SalaryUI's table, tied to the user's GUID), listed on the card.
INSERT INTO [SalaryPersonalExtraCharges] ([GUID], [PersonalExtraChargesGUID], [DateFrom], [DateTo], [ExtraPayValue]) VALUES
  ('70100000-0000-0000-0000-000000004001', '70100000-0000-0000-0000-000000000701', '2024-01-01 00:00:00', NULL, 1.1);
