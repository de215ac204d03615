-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObjectList, for the reference personal titles (O0001623, table PersonalTitles).
-- ReferenceUIO sends 'OIDR' (the kind's OID for the top level, a group's OIDR below it; some kinds add the user's name),
-- or '',N'text' to find. Rows: the table's columns, OIDR, Preview, OType ('T' a title, which the contract's and staff's
-- title selectors accept; 'Group' a group).
-- params: @OIDR, @Find
SELECT t.*, 'O0001623' || t.[ID] AS [OIDR], t.[Name] AS [Preview],
  CASE WHEN t.[GroupFlag] = 1 THEN 'Group' ELSE 'T' END AS [OType] FROM [PersonalTitles] t
WHERE CASE WHEN ifnull(@OIDR, '') = '' THEN t.[Name] LIKE '%' || ifnull(@Find, '') || '%'
           WHEN length(@OIDR) > 8 THEN t.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(t.[ParentID], 0) = 0 END
ORDER BY t.[GroupFlag] DESC, t.[Name];
