-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for firms (O0000100).
-- BCObjectUIO.Read: @OIDR is OID + ID ('O00001001'), or '' for a new object (no row: the client adds an empty one).
-- The first result is the object's table row (all columns of the table, so that Save can write them) plus OIDR, Preview
-- and OType (FirmUIO.GetIconKey); Director and RegionId for ContactView's auto-fill (a firm names its region as text
-- only, so it has no region reference).
-- params: @OIDR
SELECT f.*, 'O0000100' || f.[ID] AS [OIDR], f.[Name] AS [Preview], f.[DirectorName] AS [Director], NULL AS [RegionId],
  CASE WHEN f.[GroupFlag] = 1 THEN 'Group' || CASE WHEN f.[Active] = 0 THEN 'NA' ELSE '' END WHEN f.[Active] = 0 THEN 'FirmNA' ELSE 'C' END AS [OType]
FROM [Firms] f WHERE f.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
