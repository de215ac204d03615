-- Stand-in procedure (BCSqlServer): a repair order or order group (O3020100) by its OIDR, for BCObjectUIO.Read ('' or
-- the OID: a new one). ParentCode is the group's name (RepairOrderUIO clears it for a new order).
-- params: @OIDR
SELECT o.*, 'O3020100' || o.[ID] AS [OIDR], ifnull(o.[Number] || ' ', '') || o.[Name] AS [Preview], g.[Name] AS [ParentCode]
FROM [RepairOrders] o LEFT JOIN [RepairOrders] g ON g.[ID] = o.[ParentID]
WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
