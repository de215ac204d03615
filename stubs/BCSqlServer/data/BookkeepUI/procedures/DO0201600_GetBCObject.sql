-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for operation templates and their
-- groups (O0201600).
-- params: @OIDR
SELECT t.*, 'O0201600' || t.[ID] AS [OIDR], t.[Name] AS [Preview]
FROM [BRTemplate] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
