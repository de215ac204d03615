-- Stand-in procedure (BCSqlServer): the goods' own BR templates of a kind for a document's BR operation
-- (DocumentsUIO.GetGoodBRTemplatesByTemplateCode: @GoodsIDs as '#2#3#', @Code SALE, COST or PURCHASE).
-- params: @GoodsIDs, @Code
SELECT g.[GoodID] AS [GoodId], g.[BRTemplateID] FROM [GoodBRTemplates] g
WHERE instr(@GoodsIDs, '#' || g.[GoodID] || '#') > 0 AND g.[Code] = @Code ORDER BY g.[ID];
