-- Stand-in procedure (BCSqlServer): what is still owed by a document (DocumentPurchaseView's debt line): its sum with VAT,
-- as no payments are kept here.
-- params: @OIDR, @Type
SELECT round(sum(ifnull(l.[SumA], 0) * (1 + ifnull(l.[VATFactor], 0) / 100.0)), 2) AS [DocDebt]
FROM [Documents] d JOIN (SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Purchases] UNION ALL
                         SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Sales]) l ON l.[DocumentGUID] = d.[GUID]
WHERE d.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
