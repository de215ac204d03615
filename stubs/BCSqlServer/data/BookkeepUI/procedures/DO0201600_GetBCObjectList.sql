-- Stand-in procedure (BCSqlServer): the templates tree: children of a group (@OIDR 'O0201600'+ID, '' or the OID for the
-- top), with @Find the templates whose name contains it, or 'All' (BRTemplateListView) every group and template, a
-- template once per line (accID, AccountD, AccountC, Factor), OwnCode its path of IDs ('*1*3').
-- params: @OIDR, @Find
WITH RECURSIVE [Codes] ([ID], [OwnCode]) AS (
  SELECT [ID], '*' || [ID] FROM [BRTemplate] WHERE ifnull([ParentID], 0) = 0
  UNION ALL SELECT t.[ID], c.[OwnCode] || '*' || t.[ID] FROM [BRTemplate] t JOIN [Codes] c ON t.[ParentID] = c.[ID])
SELECT t.[ID], 'O0201600' || t.[ID] AS [OIDR], t.[Name] AS [Preview], t.[GroupFlag], t.[ParentID], t.[Name], c.[OwnCode],
  a.[ID] AS [accID], a.[AccountD], a.[AccountC], a.[Factor]
FROM [BRTemplate] t LEFT JOIN [Codes] c ON c.[ID] = t.[ID]
  LEFT JOIN [BRTemplateAcc] a ON @OIDR = 'All' AND a.[BRTemplateGUID] = t.[GUID]
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN t.[Name] LIKE '%' || @Find || '%' AND t.[GroupFlag] = 0
           WHEN @OIDR = 'All' THEN 1
           WHEN length(@OIDR) > 8 THEN t.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(t.[ParentID], 0) = 0 END
ORDER BY t.[GroupFlag] DESC, t.[Name], a.[ID];
