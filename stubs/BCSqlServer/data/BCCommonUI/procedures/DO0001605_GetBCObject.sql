-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference warehouses (O0001605, table Locations).
-- params: @OIDR
SELECT t.*, 'O0001605' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [Locations] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
