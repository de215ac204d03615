-- Stand-in data (BCSqlServer): object headers of the work-time part; base codes and time codes; a work-time norm variant
-- with its 2024 year; the 2024 holiday calendar; a day regime and a five-day-week schedule template; an employee of the
-- administration (Aldona) with a contract and salary norm on that template; the January 2024 sheet of the administration;
-- staff positions (the administration, its director and accountant, Aldona assigned to the latter).
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES
  ('O0100800', 'Darbo laiko apskaitos straipsniai', 'PersonalTimeCodes'), ('O0100900', 'Darbo laiko normos', 'PersonalWorkTimeNorms'),
  ('O0100300', 'Švenčių dienos', 'PersonalHolidays'), ('O0100400', 'Darbo grafikų šablonai', 'PersonalWorkRegimes'),
  ('O0110200', 'Dienos režimo variantai', 'PersonalScheduleRowTypes'), ('O0100200', 'Darbo laiko apskaita', 'PersonalTimeTables'),
  ('O0110100', 'Darbo grafikai', 'PersonalSchedules'), ('O0101900', 'Etatų sąrašas', 'PersonalStaff'),
  ('O0102000', 'Etatų sąraše nurodyti darbuotojai', 'PersonalStaffUsers'), ('O0102100', 'Pretendentai', 'PersonalStaffPretenders');

INSERT INTO [PersonalTimeIndications] ([ID], [Code], [Name], [IsAbsence]) VALUES
  (1, 'FD', 'Faktiškai dirbtas laikas', 0), (2, 'DN', 'Darbas naktį', 0), (3, 'VD', 'Viršvalandinis darbas', 0),
  (4, 'S', 'Švenčių dienos', 0), (5, 'P', 'Poilsio dienos', 0), (6, 'DP', 'Darbas poilsio ir švenčių dienomis', 0),
  (7, 'PR', 'Papildomos ir specialiosios pertraukos', 0), (8, 'KS', 'Darbas kenksmingomis sąlygomis', 0),
  (9, 'A', 'Kasmetinės atostogos', 1), (10, 'NS', 'Nemokamos atostogos', 1), (11, 'L', 'Liga', 1), (12, 'K', 'Komandiruotė', 1);
UPDATE [PersonalTimeCodes] SET [CodeByDefinition] = [Code], [OType] = 'T';
INSERT INTO [PersonalTimeCodes] ([ID], [ParentID], [GroupFlag], [OType], [Code], [Name], [ByHours], [IsWorkTime], [CodeByDefinition]) VALUES
  (4, 0, 0, 'T', 'FD', 'Faktiškai dirbtas laikas', 1, 1, 'FD'), (5, 0, 0, 'T', 'DN', 'Darbas naktį', 1, 1, 'DN'),
  (6, 0, 0, 'T', 'VD', 'Viršvalandinis darbas', 1, 1, 'VD'), (7, 0, 0, 'T', 'S', 'Švenčių dienos', 0, 0, 'S'),
  (8, 0, 0, 'T', 'P', 'Poilsio dienos', 0, 0, 'P'), (9, 0, 0, 'T', 'DP', 'Darbas poilsio ir švenčių dienomis', 1, 1, 'DP'),
  (10, 0, 0, 'T', 'PR', 'Papildomos pertraukos', 1, 1, 'PR');

INSERT INTO [PersonalWorkTimeNorms] ([ID], [GUID], [ParentID], [GroupFlag], [OType], [Name], [MainGroupFlag], [NormYear]) VALUES
  (1, '70900000-0000-0000-0000-000000000001', 0, 1, 'Group', 'Bendroji norma', 1, NULL),
  (2, '70900000-0000-0000-0000-000000000002', 1, 0, 'T', 'Bendroji norma', 0, 2024);
INSERT INTO [PersonalWorkTimeNormRows] ([PersonalWorkTimeNormGUID], [MonthNumber], [Days], [Hours]) VALUES
  ('70900000-0000-0000-0000-000000000002', 1, 22, 176), ('70900000-0000-0000-0000-000000000002', 2, 20, 159),
  ('70900000-0000-0000-0000-000000000002', 3, 20, 160), ('70900000-0000-0000-0000-000000000002', 4, 21, 167),
  ('70900000-0000-0000-0000-000000000002', 5, 23, 184), ('70900000-0000-0000-0000-000000000002', 6, 19, 152),
  ('70900000-0000-0000-0000-000000000002', 7, 22, 175), ('70900000-0000-0000-0000-000000000002', 8, 21, 167),
  ('70900000-0000-0000-0000-000000000002', 9, 21, 168), ('70900000-0000-0000-0000-000000000002', 10, 23, 183),
  ('70900000-0000-0000-0000-000000000002', 11, 19, 152), ('70900000-0000-0000-0000-000000000002', 12, 19, 151);

INSERT INTO [PersonalHolidays] ([DateD], [Name], [HolidayIndication], [ShortDayIndication]) VALUES
  ('2024-01-01 00:00:00', 'Naujųjų metų diena', 1, 0), ('2024-02-16 00:00:00', 'Lietuvos valstybės atkūrimo diena', 1, 0),
  ('2024-03-11 00:00:00', 'Lietuvos nepriklausomybės atkūrimo diena', 1, 0), ('2024-03-31 00:00:00', 'Velykos', 1, 0),
  ('2024-04-01 00:00:00', 'Antroji Velykų diena', 1, 0), ('2024-05-01 00:00:00', 'Tarptautinė darbo diena', 1, 0),
  ('2024-05-05 00:00:00', 'Motinos diena', 1, 0), ('2024-06-02 00:00:00', 'Tėvo diena', 1, 0),
  ('2024-06-24 00:00:00', 'Joninės', 1, 0), ('2024-07-06 00:00:00', 'Valstybės diena', 1, 0),
  ('2024-08-15 00:00:00', 'Žolinė', 1, 0), ('2024-11-01 00:00:00', 'Visų šventųjų diena', 1, 0),
  ('2024-11-02 00:00:00', 'Mirusiųjų atminimo diena', 1, 0), ('2024-12-24 00:00:00', 'Kūčios', 1, 0),
  ('2024-12-25 00:00:00', 'Kalėdos', 1, 0), ('2024-12-26 00:00:00', 'Antroji Kalėdų diena', 1, 0),
  ('2024-02-15 00:00:00', '', 0, 1), ('2024-04-30 00:00:00', '', 0, 1), ('2024-07-05 00:00:00', '', 0, 1),
  ('2024-08-14 00:00:00', '', 0, 1), ('2024-10-31 00:00:00', '', 0, 1), ('2024-12-23 00:00:00', '', 0, 1);

INSERT INTO [PersonalScheduleRowTypes] ([ID], [GUID], [OType], [Name], [Code], [WorkBegin_Hours], [WorkBegin_Minutes], [WorkEnd_Hours],
  [WorkEnd_Minutes], [JobTime_DayHours], [JobTime_DayMinutes], [BreakTime_Hours]) VALUES
  (1, '71020000-0000-0000-0000-000000000001', 'T', 'Darbo diena', 'D', 8, 0, 17, 0, 8, 0, 1);
INSERT INTO [PersonalScheduleRowTypeBreaks] ([GUID], [PersonalScheduleRowTypeGUID], [BreakBegin_Hours], [BreakBegin_Minutes],
  [BreakEnd_Hours], [BreakEnd_Minutes], [WorkTimeIndication]) VALUES
  ('71020000-0000-0000-0000-000000000101', '71020000-0000-0000-0000-000000000001', 12, 0, 13, 0, 0);
INSERT INTO [PersonalWorkRegimes] ([ID], [GUID], [ParentID], [GroupFlag], [OType], [Name], [WorkRegimeNumber], [DefaultFlag],
  [ShortenWorkTime], [ByWeekDays], [PersonalWorkTimeNormID]) VALUES
  (1, '70400000-0000-0000-0000-000000000001', 0, 0, 'WorkRegime', '5 d. darbo savaitė', '1', 1, 0, 1, 2),
  (2, '70400000-0000-0000-0000-000000000002', 0, 1, 'Group', 'Pamaininis darbas', NULL, 0, 0, NULL, NULL);
INSERT INTO [PersonalWorkRegimeRows] ([GUID], [PersonalWorkRegimeGUID], [DayNumber], [DHours], [PersonalScheduleRowTypeID]) VALUES
  ('70400000-0000-0000-0000-000000000101', '70400000-0000-0000-0000-000000000001', 1, 8, 1),
  ('70400000-0000-0000-0000-000000000102', '70400000-0000-0000-0000-000000000001', 2, 8, 1),
  ('70400000-0000-0000-0000-000000000103', '70400000-0000-0000-0000-000000000001', 3, 8, 1),
  ('70400000-0000-0000-0000-000000000104', '70400000-0000-0000-0000-000000000001', 4, 8, 1),
  ('70400000-0000-0000-0000-000000000105', '70400000-0000-0000-0000-000000000001', 5, 8, 1),
  ('70400000-0000-0000-0000-000000000106', '70400000-0000-0000-0000-000000000001', 6, 0, NULL),
  ('70400000-0000-0000-0000-000000000107', '70400000-0000-0000-0000-000000000001', 7, 0, NULL);

INSERT INTO [Users] ([ID], [LoginName], [Name], [LastName], [UsrTitle], [DepartmentID], [TitleID], [PersonalNumber], [UsrAccDate],
  [OType], [ParentID]) VALUES (704, 'aldona.a', 'Aldona', 'Aldonaitė', 'Buhalterė', 1, 2, '0010', '2023-01-02 00:00:00', 'User', 0);
INSERT INTO [PersonalContracts] ([ID], [GUID], [UserID], [Number], [ContractDate], [ValidFromDate], [WorkFromDate], [TitleID],
  [DepartmentID], [WorkRegimeID], [MainContractIndication], [SalaryTypeIndication], [MonthTariff], [EtatKoeff]) VALUES
  (2, '70400000-0000-0000-0000-000000001001', 704, 'DS-10', '2022-12-28 00:00:00', '2023-01-02 00:00:00', '2023-01-02 00:00:00', 2, 1, 1,
   1, 0, 1800, 1);
INSERT INTO [SalaryPersonalNorms] ([ID], [GUID], [PersonalID], [PersonalContractID], [DateFrom], [DateTo], [TitleID], [DepartmentID],
  [WorkRegimeID], [SalaryTypeIndication], [MonthTariff], [HourTariff], [EtatKoeff], [Percentage]) VALUES
  (2, '70400000-0000-0000-0000-000000002001', 704, 2, '2023-01-02 00:00:00', '2999-12-31 00:00:00', 2, 1, 1, 0, 1800, 0, 1, 1);
INSERT INTO [PersonalTimeTables] ([ID], [GUID], [OType], [LockGUID], [DateD], [DepartmentID]) VALUES
  (1, '70200000-0000-0000-0000-000000000001', 'TimeTable', '70200000-0000-0000-0000-000000000002', '2024-01-31 00:00:00', 1);

INSERT INTO [PersonalStaff] ([ID], [GUID], [ParentID], [GroupFlag], [OType], [Name], [PersonalTitleID], [SalaryValue], [DepartmentID],
  [OriginalID]) VALUES
  (1, '71900000-0000-0000-0000-000000000001', 0, 1, 'Department', 'Administracija', NULL, 0, 1, 1),
  (2, '71900000-0000-0000-0000-000000000002', 1, 1, 'TitleBoss', 'Direktorius', 1, 3000, NULL, 2),
  (3, '71900000-0000-0000-0000-000000000003', 2, 0, 'Title', 'Buhalteris', 2, 1800, NULL, 3),
  (4, '71900000-0000-0000-0000-000000000004', 0, 1, 'Group', 'Ūkio dalis', NULL, 0, NULL, 4),
  (5, '71900000-0000-0000-0000-000000000005', 4, 1, 'TitleBoss', 'Ūkvedys', 1, 1500, NULL, 5),
  (6, '71900000-0000-0000-0000-000000000006', 5, 0, 'Title', 'Vairuotojas', 2, 1200, NULL, 6);
INSERT INTO [PersonalStaffUsers] ([ID], [UserID], [PersonalStaffOriginalID], [DateFrom], [PersonalContractID]) VALUES
  (1, 704, 3, '2023-01-02 00:00:00', 2), (2, 703, 6, '2015-01-05 00:00:00', NULL);

WITH RECURSIVE d(x) AS (SELECT '2015-01-01' UNION ALL SELECT date(x, '+1 day') FROM d WHERE x < '2035-12-31')
INSERT INTO [PersonalCalendarDays] ([DateD]) SELECT x || ' 00:00:00' FROM d;
