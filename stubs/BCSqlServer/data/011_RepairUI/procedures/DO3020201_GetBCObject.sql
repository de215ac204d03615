-- Stand-in procedure (BCSqlServer): a repair status (reference O3020201) by its OIDR, for BCObjectUIO.Read ('' or the
-- OID: a new one). GoodCurrencyCode would be the service's currency code; goods are not in these data files.
-- params: @OIDR
SELECT s.*, 'O3020201' || s.[ID] AS [OIDR], s.[Name] AS [Preview], NULL AS [GoodCurrencyCode]
FROM [RepairStatuses] s WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
