-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the chart of accounts (O0200400).
-- params: @OIDR
SELECT a.*, 'O0200400' || a.[ID] AS [OIDR], a.[Account] || ' ' || a.[Name] AS [Preview]
FROM [BRAccountPlan] a WHERE a.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
