-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for banks (O0000300).
-- params: @OIDR
SELECT b.*, 'O0000300' || b.[ID] AS [OIDR], b.[Name] AS [Preview] FROM [Banks] b WHERE b.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
