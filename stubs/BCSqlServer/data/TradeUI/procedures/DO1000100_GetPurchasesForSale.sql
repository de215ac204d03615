-- Stand-in procedure (BCSqlServer): the purchase document each line of a sale took its goods from (print tag PurchaseDoc):
-- ID = the sale line, FullNumber and Date of the purchase.
-- params: @OIDR
SELECT s.[ID], ifnull(pd.[Serija], '') || ifnull(pd.[Number], '') AS [FullNumber], pd.[Date]
FROM [Sales] s JOIN [Documents] d ON d.[GUID] = s.[DocumentGUID] JOIN [Purchases] p ON p.[ID] = s.[PurchaseID]
  JOIN [Documents] pd ON pd.[GUID] = p.[DocumentGUID]
WHERE d.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
