-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference additional destinations (O0001615, table AdditionalDestinations).
-- params: @OIDR
SELECT t.*, 'O0001615' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [AdditionalDestinations] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
