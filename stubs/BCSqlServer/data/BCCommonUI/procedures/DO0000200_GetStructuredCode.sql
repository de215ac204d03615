-- Stand-in procedure (BCSqlServer): the parent group's code and the greatest numeric code under it that starts with it, for
-- a new good's structured code (GoodUIO.GenerateUnicalStructuredCode; no parent: PARENTCODE NULL).
-- params: @ParentID
SELECT p.[PARENTCODE], (SELECT g.[Code] FROM [Goods] g WHERE ifnull(g.[ParentID], 0) = ifnull(@ParentID, 0) AND g.[Code] <> ''
    AND g.[Code] NOT GLOB '*[^0-9]*' AND substr(g.[Code], 1, length(ifnull(p.[PARENTCODE], ''))) = ifnull(p.[PARENTCODE], '')
    ORDER BY length(g.[Code]) DESC, g.[Code] DESC LIMIT 1) AS [MAXCODE]
FROM (SELECT (SELECT NULLIF(c.[Code], '') FROM [Goods] c WHERE c.[ID] = @ParentID) AS [PARENTCODE]) p;
