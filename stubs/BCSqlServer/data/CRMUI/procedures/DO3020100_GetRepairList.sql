-- Stand-in procedure (BCSqlServer): a firm's repair orders for the client centre (ContactCenterView, called only there).
-- params: @OIDR, @Mode
SELECT 'O3020100' || o.[ID] AS [OIDR], 'NewOrder' AS [OType], o.[Number], p.[Name] AS [ProductName], s.[Name] AS [StatusName],
  o.[CreatedByUser] AS [Manager], o.[Completed]
FROM [RepairOrders] o LEFT JOIN [RepairProducts] p ON p.[ID] = o.[ProductID] LEFT JOIN [RepairStatuses] s ON s.[ID] = o.[StatusID]
WHERE o.[GroupFlag] = 0 AND o.[ClientOIDR] = @OIDR ORDER BY o.[Number];
