-- Stand-in procedure (BCSqlServer): the trade documents (TradeUI's Documents) addressed to a firm, person or employee (OIDR) in a
-- period (FirmView, ContactCenterView; PersonalView through DO0001401_/DO0001402_GetTraffic): group, number, date, sum with
-- VAT; the debt of sales (Sign 1) and purchases (Sign -1) is their sum, as no payments are kept. Dates come as 'yyyyMMdd' or
-- in the program's culture ('yyyy-MM-dd HH:mm:ss').
-- params: @OIDR, @DateFrom, @DateTo, @UserName
SELECT 'O1000100' || d.[ID] AS [OIDR], d.[OType], g.[Name] AS [DocName], d.[Number], d.[Date], t.[Suma],
  CASE WHEN d.[DocumentTypeCode] IN ('SALE', 'PURCHASE') THEN t.[Suma] ELSE 0.0 END AS [Debt],
  CASE WHEN d.[DocumentTypeCode] = 'PURCHASE' THEN -1 ELSE 1 END AS [Sign], d.[Info] AS [Comment],
  CASE WHEN d.[OType] LIKE '%COMPLETED%' THEN 1 ELSE 0 END AS [Completed], d.[PayDate], d.[DocumentGroupID] AS [GID]
FROM [Documents] d LEFT JOIN [DocumentGroups] g ON g.[ID] = d.[DocumentGroupID]
  JOIN (SELECT x.[GUID], ifnull(round(sum(l.[SumA] * (1 + ifnull(l.[VATFactor], 0) / 100.0)), 2), 0.0) AS [Suma]
        FROM [Documents] x LEFT JOIN (SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Purchases] UNION ALL
                                      SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Sales]) l ON l.[DocumentGUID] = x.[GUID]
        WHERE x.[AddresseeOIDR] = @OIDR GROUP BY x.[GUID]) t ON t.[GUID] = d.[GUID]
WHERE strftime('%Y%m%d', d.[Date]) BETWEEN substr(replace(replace(replace(@DateFrom, '-', ''), '.', ''), '/', ''), 1, 8)
                                       AND substr(replace(replace(replace(@DateTo, '-', ''), '.', ''), '/', ''), 1, 8)
ORDER BY d.[Date] DESC, d.[ID] DESC;
