-- Stand-in procedure (BCSqlServer): the salary codes with the rule each is calculated by (RuleCode); the employee card's
-- insurance dialog (frmPersonalInsurance) offers those of rule 'Sodra'.
-- params:
SELECT c.[ID], 'O0400400' || c.[ID] AS [OIDR], c.[Code] || ' ' || c.[Name] AS [Preview], c.[Code], c.[Name], c.[OType], c.[RuleCode]
FROM [SalaryCodes] c WHERE c.[GroupFlag] = 0 ORDER BY c.[Code];
