-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for document properties (O1000500).
-- params: @OIDR
SELECT p.*, 'O1000500' || p.[ID] AS [OIDR], p.[Name] AS [Preview], '' AS [OType]
FROM [DocumentProperties] p WHERE p.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
