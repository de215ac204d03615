-- Stand-in procedure (BCSqlServer): the goods' BR templates of a kind in effect (their own, else their group's), which a
-- document's BR operation takes before its finance group's (DocumentsUIO.GetGoodBRTemplatesByTemplateCode: @GoodsIDs as
-- '#2#3#', @Code SALE, COST or PURCHASE).
-- params: @GoodsIDs, @Code
SELECT e.[GoodID] AS [GoodId], e.[BRTemplateID] FROM [GoodBRTemplatesInEffect] e JOIN [GoodBRTemplateTypes] k ON k.[ID] = e.[GoodBRTemplateTypeID]
WHERE instr(@GoodsIDs, '#' || e.[GoodID] || '#') > 0 AND k.[Code] = @Code AND e.[BRTemplateID] IS NOT NULL ORDER BY e.[GoodID];
