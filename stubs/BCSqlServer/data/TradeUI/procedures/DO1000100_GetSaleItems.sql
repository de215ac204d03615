-- Stand-in procedure (BCSqlServer): the S/N items of a sale's lines (depended source "SaleItems").
-- params: @OIDR
SELECT i.* FROM [SaleItems] i JOIN [Sales] s ON s.[GUID] = i.[SaleGUID] JOIN [Documents] d ON d.[GUID] = s.[DocumentGUID]
WHERE d.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY i.[ID];
