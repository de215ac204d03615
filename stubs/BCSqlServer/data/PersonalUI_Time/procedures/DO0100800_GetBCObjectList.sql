-- Stand-in procedure (BCSqlServer): the time codes tree (O0100800): the children of a group, the top level, or (@Find) the
-- codes whose code or name contains the text.
-- params: @OIDR, @Find
SELECT c.[ID], 'O0100800' || c.[ID] AS [OIDR], ltrim(ifnull(c.[Code], '') || ' ' || c.[Name]) AS [Preview], c.[GroupFlag], c.[OType],
  c.[ParentID], c.[Code], c.[Name], c.[ByHours], c.[IsWorkTime], c.[CodeByDefinition]
FROM [PersonalTimeCodes] c
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN c.[GroupFlag] = 0 AND (c.[Code] LIKE '%' || @Find || '%' OR c.[Name] LIKE '%' || @Find || '%')
  WHEN length(@OIDR) > 8 THEN c.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER) ELSE ifnull(c.[ParentID], 0) = 0 END
ORDER BY c.[GroupFlag] DESC, c.[Code];
