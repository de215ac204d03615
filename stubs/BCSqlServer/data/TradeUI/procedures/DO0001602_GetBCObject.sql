-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference trade document types (O0001602, table DocumentTypes).
-- params: @OIDR
SELECT t.*, 'O0001602' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [DocumentTypes] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
