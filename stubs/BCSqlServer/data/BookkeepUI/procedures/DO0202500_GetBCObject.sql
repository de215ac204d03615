-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for debt adjustment groups (O0202500).
-- params: @OIDR
SELECT g.*, 'O0202500' || g.[ID] AS [OIDR], g.[Name] AS [Preview]
FROM [BROperDebtAdjustmentGroups] g WHERE g.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
