-- Stand-in data (BCSqlServer): SalaryUI's object headers, salary codes, and two employees with an open extra charge each.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES
  ('O0400100', 'Darbo užmokesčio objektai', 'Users'), ('O0400300', 'Algos kortelės', 'Users'),
  ('O0400400', 'Algos straipsniai', 'SalaryCodes');
INSERT INTO [SalaryCodes] ([ID], [GroupFlag], [OType], [Code], [Name], [RuleCode]) VALUES
  (1, 0, '0', '01', 'Darbo užmokestis', 'Salary'), (2, 0, '1', '50', 'Gyventojų pajamų mokestis', 'PajamMok'),
  (3, 0, '2', '90', 'Išmoka į banką', NULL), (4, 0, '1', '51', 'Valstybinis socialinis draudimas', 'Sodra');
INSERT INTO [SalaryCodeTariffs] ([SalaryCodeID], [DateFrom], [Tariff]) VALUES (4, '2009-01-01 00:00:00', 3), (4, '2019-01-01 00:00:00', 19.5);
INSERT INTO [Users] ([ID], [LoginName], [Name], [LastName], [UsrTitle], [GUID]) VALUES
  (401, 'algirdas', 'Algirdas', 'Algaitis', 'Buhalteris', '40100000-0000-0000-0000-000000000401'),
  (402, 'birute', 'Birutė', 'Birutaitė', 'Kasininkė', '40200000-0000-0000-0000-000000000402');
INSERT INTO [SalaryPersonalExtraCharges] ([GUID], [PersonalExtraChargesGUID], [DateFrom], [DateTo], [ExtraPayValue]) VALUES
  ('40100000-0000-0000-0000-000000000001', '40100000-0000-0000-0000-000000000401', '2024-01-01 00:00:00', NULL, 1.2),
  ('40200000-0000-0000-0000-000000000002', '40200000-0000-0000-0000-000000000402', '2024-01-01 00:00:00', NULL, 50);
