-- Stand-in procedure (BCSqlServer): the template tree of a group's choice (frmBRGroup, frmTemplateSelect): all templates
-- (@TemplateID 0) or a template group's subtree. Groups give one row; a template gives one row per line (AccPreview).
-- OwnCode is the row's own code, ParentCode its group's ('' at the top).
-- params: @TemplateID
WITH RECURSIVE [sub]([ID]) AS (SELECT [ID] FROM [BRTemplate] WHERE [ID] = @TemplateID OR ifnull(@TemplateID, 0) = 0 AND [ParentID] = 0
  UNION SELECT t.[ID] FROM [BRTemplate] t JOIN [sub] s ON t.[ParentID] = s.[ID])
SELECT t.[ID], t.[GroupFlag], t.[Name] AS [Preview], CAST(t.[ID] AS TEXT) AS [OwnCode],
  CASE WHEN ifnull(t.[ParentID], 0) = 0 THEN '' ELSE CAST(t.[ParentID] AS TEXT) END AS [ParentCode],
  a.[AccountD] || ' - ' || a.[AccountC] AS [AccPreview]
FROM [BRTemplate] t JOIN [sub] s ON s.[ID] = t.[ID] LEFT JOIN [BRTemplateAcc] a ON t.[GroupFlag] = 0 AND a.[BRTemplateGUID] = t.[GUID]
ORDER BY t.[GroupFlag] DESC, t.[ID], a.[ID];
