-- Stand-in procedure (BCSqlServer): the orders tree (O0100700). Top: order type groups and ungrouped types (@Preview '1',
-- by groups) or every type; under a group its types; under a type its orders; with @Find, the orders whose number or name
-- contains it. Rows: ID, OIDR, Preview, GroupFlag, OType (Group / OrderType / Order), Settings (the order type's OIDR).
-- Group and type rows carry this tree's OID and the type's ID (PersonalOrderUIO reads a date node's type from its OIDR so),
-- so the side view gives them PersonalOrderUIO's menu.
-- params: @OIDR, @OType, @Settings, @Preview, @Find
SELECT t.[ID], 'O0100700' || t.[ID] AS [OIDR], t.[Name] AS [Preview], 1 AS [GroupFlag], t.[OType], 'O0100600' || t.[ID] AS [Settings]
FROM [PersonalOrderTypes] t
WHERE ifnull(@Find, '') = '' AND CASE WHEN @OType = 'Group' THEN t.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
  WHEN ifnull(@OType, '') = '' THEN (@Preview = '1' AND ifnull(t.[ParentID], 0) = 0) OR (@Preview <> '1' AND t.[GroupFlag] = 0)
  ELSE 0 END
UNION ALL
SELECT o.[ID], 'O0100700' || o.[ID], substr(o.[DateD], 1, 10) || ' Nr. ' || ifnull(o.[Number], '') || ' ' || ifnull(o.[Name], ''), 0,
  'Order', 'O0100600' || o.[OrderTypeID]
FROM [PersonalOrders] o
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN ifnull(o.[Number], '') || ' ' || ifnull(o.[Name], '') LIKE '%' || @Find || '%'
  WHEN @OType = 'OrderType' THEN o.[OrderTypeID] = CAST(substr(@OIDR, 9) AS INTEGER) ELSE 0 END
ORDER BY 4 DESC, 3;
