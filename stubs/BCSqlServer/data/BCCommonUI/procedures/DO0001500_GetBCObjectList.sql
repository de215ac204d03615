-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObjectList, for security users (O0001500):
-- the roles at the top ('O0001500'), a role's users below it. Rows: ID, OIDR, Preview, ParentID, OType ('Group' = a role).
-- params: @OIDR
SELECT s.[ID], 'O0001500' || s.[ID] AS [OIDR], s.[Name] AS [Preview], s.[ParentID], CASE WHEN s.[ParentID] = 0 THEN 'Group' ELSE 'User' END AS [OType]
FROM [SecUsers] s WHERE s.[ParentID] = CASE WHEN length(@OIDR) > 8 THEN CAST(substr(@OIDR, 9) AS INTEGER) ELSE 0 END ORDER BY s.[Name];
