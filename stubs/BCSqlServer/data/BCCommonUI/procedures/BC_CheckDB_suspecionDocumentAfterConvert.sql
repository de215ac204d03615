-- Stand-in procedure (BCSqlServer): documents of the LTL period (before 2015, converted to EUR) whose entries may be wrong after
-- the conversion (CheckConsistencyView: DateD, number, diff, AccountD, AccountC, SumA): each BR line of a trade document whose
-- entries on its addressee (BookkeepUI's BR lines with the addressee in BRProperties) no longer add up to its sum with VAT.
-- @Database is the database the client names.
-- params: @Database
WITH t AS (SELECT d.[ID], d.[Date], d.[Number], d.[BROperGUID], d.[AddresseeOIDR],
             round(sum(l.[SumA] * (1 + ifnull(l.[VATFactor], 0) / 100.0)), 2) AS [Suma]
           FROM [Documents] d JOIN (SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Purchases] UNION ALL
                                    SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Sales]) l ON l.[DocumentGUID] = d.[GUID]
           WHERE d.[BROperGUID] IS NOT NULL AND d.[Date] < '2015-01-01' GROUP BY d.[ID]),
     a AS (SELECT t.[ID], ifnull(sum(b.[SumA]), 0) AS [Posted] FROM t LEFT JOIN [BR] b ON b.[BROperGUID] = t.[BROperGUID]
             AND EXISTS (SELECT 1 FROM [BRProperties] p WHERE p.[BRGUID] = b.[GUID] AND p.[FOIDR] = t.[AddresseeOIDR]) GROUP BY t.[ID])
SELECT t.[Date] AS [DateD], t.[Number] AS [number], t.[Suma] - a.[Posted] AS [diff], b.[AccountD], b.[AccountC], b.[SumA],
  'O1000100' || t.[ID] AS [OIDR], 'O0201500' || o.[ID] AS [OIDR1]
FROM t JOIN a ON a.[ID] = t.[ID] JOIN [BROper] o ON o.[GUID] = t.[BROperGUID] JOIN [BR] b ON b.[BROperGUID] = t.[BROperGUID]
WHERE abs(t.[Suma] - a.[Posted]) >= 0.01
ORDER BY t.[Date], t.[Number], b.[ID];
