-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObjectList, for persons (O0001402, table Persons).
-- UserUIO sends 'OIDR' ('O0001402' for the top level, a group's OIDR below it), or 'OID',N'text',1 to find.
-- Rows: ID, OIDR, Preview, GroupFlag, ParentID, OType ('C' = a person; UserUIO.GetIconKey), Active.
-- params: @OIDR, @Find, @OnlyActive
SELECT t.[ID], 'O0001402' || t.[ID] AS [OIDR], trim(ifnull(t.[Name], '') || ' ' || ifnull(t.[LastName], '')) AS [Preview], t.[GroupFlag],
  t.[ParentID], CASE WHEN t.[GroupFlag] = 1 THEN 'Group' ELSE 'C' END AS [OType], t.[Active]
FROM [Persons] t
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN t.[GroupFlag] = 0 AND (t.[Name] || ' ' || ifnull(t.[LastName], '')) LIKE '%' || @Find || '%'
           WHEN length(@OIDR) > 8 THEN t.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(t.[ParentID], 0) = 0 END
ORDER BY t.[GroupFlag] DESC, t.[LastName], t.[Name];
