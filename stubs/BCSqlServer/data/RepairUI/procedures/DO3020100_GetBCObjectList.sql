-- Stand-in procedure (BCSqlServer): the repair orders tree (O3020100): order type groups (OType 'Group') and orders
-- ('NewOrder', which SelectOrder picks). RepairOrderUIO sends the parent's OIDR ('' for the top level), '', the view
-- period, the view settings and four flags (not applied here); its Find sends '', N'text' and two check box flags.
-- params: @OIDR, @Find, @DateFrom, @DateTo, @Settings, @NumbersByDays, @FromTableAll, @ToTableAll, @IAS_Equipment
SELECT o.[ID], 'O3020100' || o.[ID] AS [OIDR], ifnull(o.[Number] || ' ', '') || o.[Name] AS [Preview], o.[GroupFlag],
  CASE WHEN o.[GroupFlag] = 1 THEN 'Group' ELSE 'NewOrder' END AS [OType], o.[Completed]
FROM [RepairOrders] o
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN o.[GroupFlag] = 0 AND (o.[Name] LIKE '%' || @Find || '%' OR o.[Number] LIKE '%' || @Find || '%')
           WHEN length(@OIDR) > 8 THEN o.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(o.[ParentID], 0) = 0 END
ORDER BY o.[GroupFlag] DESC, o.[Number], o.[Name];
