-- Stand-in data (BCSqlServer): SalaryUI's tables. An employee's salary data (O0400100) and salary card (O0400300) are read
-- as the user's row (O0001401); SalaryPersonalUIO ties the employee's extra charges to that row's GUID
-- (SalaryPersonalExtraChargeRowView: PersonalExtraChargesGUID = the user's GUID, the core's Users.GUID).
CREATE TABLE [SalaryPersonalExtraCharges] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
  [PersonalExtraChargesGUID] uniqueidentifier NOT NULL, [DateFrom] datetime, [DateTo] datetime, [ExtraPayValue] decimal(18,4));
CREATE TABLE [SalaryPersonalExtraChargesRows] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
  [PersonalExtraChargesGUID] uniqueidentifier NOT NULL REFERENCES [SalaryPersonalExtraCharges] ([GUID]) ON DELETE CASCADE,
  [DateFrom] datetime, [DateTo] datetime, [ExtraPayValue] decimal(18,4));
-- Salary codes (O0400400); OType: 0 income, 1 tax, 2 payment (the icon SalaryCodeUIO shows); RuleCode: the rule the code is
-- calculated by (SalaryUI's conPROC_*: Salary, Sodra, PajamMok ...).
CREATE TABLE [SalaryCodes] ([ID] INTEGER PRIMARY KEY, [GroupFlag] bit DEFAULT 0, [OType] nvarchar(10), [Code] nvarchar(20),
  [Name] nvarchar(200), [RuleCode] nvarchar(10));
-- A salary code's tariff (a percent) from a date on, e.g. the social insurance tariff of rule Sodra.
CREATE TABLE [SalaryCodeTariffs] ([ID] INTEGER PRIMARY KEY, [SalaryCodeID] int NOT NULL REFERENCES [SalaryCodes] ([ID]) ON DELETE CASCADE,
  [DateFrom] datetime NOT NULL, [Tariff] decimal(18,2));
