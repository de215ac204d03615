-- Stand-in procedure (BCSqlServer): a repair status (reference O3020201) by its OIDR, for BCObjectUIO.Read ('' or the
-- OID: a new one), with its service's currency code (GoodCurrencyCode).
-- params: @OIDR
SELECT s.*, 'O3020201' || s.[ID] AS [OIDR], s.[Name] AS [Preview], c.[Code] AS [GoodCurrencyCode]
FROM [RepairStatuses] s LEFT JOIN [Goods] g ON g.[ID] = s.[GoodID] LEFT JOIN [Currencies] c ON c.[ID] = g.[CurrencyID]
WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
