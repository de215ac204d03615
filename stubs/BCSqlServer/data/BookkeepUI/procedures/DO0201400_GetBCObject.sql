-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for operation groups (O0201400).
-- params: @OIDR
SELECT g.*, 'O0201400' || g.[ID] AS [OIDR], g.[Name] AS [Preview]
FROM [BROperGroups] g WHERE g.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
