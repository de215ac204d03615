-- Stand-in procedure (BCSqlServer): the discounts ("Nuolaidos", table Discounts) that a goods line of a document may take
-- (the discount menu of the goods dialogs): those for the addressee firm or its groups, or for no firm, and for the good or
-- its groups, or for no good (no good sent: only those). Code: SUM for a discount with a sum range, none for a plain one.
-- params: @AddresseeOIDR, @GoodOIDR
WITH RECURSIVE firm([ID]) AS (SELECT CAST(substr(@AddresseeOIDR, 9) AS INTEGER) WHERE length(ifnull(@AddresseeOIDR, '')) > 8
    UNION SELECT f.[ParentID] FROM firm JOIN [Firms] f ON f.[ID] = firm.[ID] WHERE ifnull(f.[ParentID], 0) <> 0),
  good([ID]) AS (SELECT CAST(substr(@GoodOIDR, 9) AS INTEGER) WHERE length(ifnull(@GoodOIDR, '')) > 8
    UNION SELECT g.[ParentID] FROM good JOIN [Goods] g ON g.[ID] = good.[ID] WHERE ifnull(g.[ParentID], 0) <> 0)
SELECT 'O1000600' || d.[ID] AS [OIDR], t.[Name] AS [DiscountTypeName], d.[Percent], d.[SumFrom], d.[SumTo],
  CASE WHEN d.[SumFrom] > 0 OR d.[SumTo] > 0 THEN 'SUM' END AS [Code], d.[FirmID], d.[GoodID]
FROM [Discounts] d LEFT JOIN [DiscountTypes] t ON t.[ID] = d.[DiscountTypeID]
WHERE (d.[FirmID] IS NULL OR d.[FirmID] IN (SELECT [ID] FROM firm)) AND (d.[GoodID] IS NULL OR d.[GoodID] IN (SELECT [ID] FROM good))
ORDER BY t.[Name], d.[ID];
