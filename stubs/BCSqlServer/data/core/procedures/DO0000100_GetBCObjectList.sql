-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObjectList, for firms (O0000100).
-- Tree children of a group (@OIDR = the group's OIDR, or '' / the OID for the top level), or, with @Find, the firms whose
-- name contains it (FirmUIO sends 'OIDR','',active,inactive,code and '',N'text',active,inactive). @ShowActive and
-- @ShowNotActive pick used / unused firms (null: both); @ShowCode 1 adds the code to the name, 2 also sorts by it.
-- Rows: ID, OIDR, Preview, GroupFlag, ParentID, OType (FirmUIO.GetIconKey).
-- params: @OIDR, @Find, @ShowActive, @ShowNotActive, @ShowCode
SELECT f.[ID], 'O0000100' || f.[ID] AS [OIDR], f.[ParentID], f.[GroupFlag], f.[Code],
  CASE WHEN @ShowCode > 0 AND f.[GroupFlag] = 0 AND ifnull(f.[Code], '') <> '' THEN f.[Name] || ' (' || f.[Code] || ')' ELSE f.[Name] END AS [Preview],
  CASE WHEN f.[GroupFlag] = 1 THEN 'Group' || CASE WHEN f.[Active] = 0 THEN 'NA' ELSE '' END WHEN f.[Active] = 0 THEN 'FirmNA' ELSE 'C' END AS [OType]
FROM [Firms] f
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN f.[Name] LIKE '%' || @Find || '%' AND f.[GroupFlag] = 0
           WHEN length(@OIDR) > 8 THEN f.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(f.[ParentID], 0) = 0 END
  AND (f.[GroupFlag] = 1 OR (f.[Active] = 1 AND ifnull(@ShowActive, 1) = 1) OR (f.[Active] = 0 AND ifnull(@ShowNotActive, 1) = 1))
ORDER BY f.[GroupFlag] DESC, CASE WHEN @ShowCode = 2 THEN f.[Code] ELSE f.[Name] END;
