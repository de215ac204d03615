-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for discounts (O1000600).
-- params: @OIDR
SELECT d.*, 'O1000600' || d.[ID] AS [OIDR], t.[Name] AS [Preview]
FROM [Discounts] d LEFT JOIN [DiscountTypes] t ON t.[ID] = d.[DiscountTypeID] WHERE d.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
