-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObjectList, for the reference pack types (O0001633, table GoodPackTypes).
-- ReferenceUIO sends 'OIDR' (the kind's OID for the top level, a group's OIDR below it; some kinds add the user's name),
-- or '',N'text' to find. Rows: the table's columns, OIDR, Preview, OType (null: the item icon).
-- params: @OIDR, @Find
SELECT t.*, 'O0001633' || t.[ID] AS [OIDR], t.[Name] AS [Preview], NULL AS [OType] FROM [GoodPackTypes] t
WHERE CASE WHEN ifnull(@OIDR, '') = '' THEN t.[Name] LIKE '%' || ifnull(@Find, '') || '%'
           WHEN length(@OIDR) > 8 THEN t.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(t.[ParentID], 0) = 0 END
ORDER BY t.[GroupFlag] DESC, t.[Name];
