-- Stand-in procedure (BCSqlServer): the accounts BR lines are booked to (sub-accounts of the chart: Account, Name;
-- Preview and Type for broperDocumentDebtsDialog).
-- params:
SELECT [Account], [Name], [Account] || ' ' || [Name] AS [Preview], [Type] FROM [BRAccountPlan] WHERE [GroupFlag] = 0 ORDER BY [Account];
