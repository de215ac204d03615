-- Stand-in procedure (BCSqlServer): an order (O0100700) by its OIDR, or '' for a new one (PersonalOrderUIO).
-- params: @OIDR
SELECT o.*, 'O0100700' || o.[ID] AS [OIDR], substr(o.[DateD], 1, 10) || ' Nr. ' || ifnull(o.[Number], '') || ' ' || ifnull(o.[Name], '') AS [Preview]
FROM [PersonalOrders] o WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
