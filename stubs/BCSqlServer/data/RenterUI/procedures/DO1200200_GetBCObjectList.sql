-- Stand-in procedure (BCSqlServer): the tax types tree (O1200200): groups and types under the parent's OIDR ('' for the
-- top); a search sends '' and the text.
-- params: @OIDR, @Find
SELECT t.[ID], 'O1200200' || t.[ID] AS [OIDR], t.[Name] AS [Preview], t.[GroupFlag], t.[ParentID], t.[InputType]
FROM [RenterTaxTypes] t
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN t.[GroupFlag] = 0 AND t.[Name] LIKE '%' || @Find || '%'
           WHEN length(@OIDR) > 8 THEN t.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(t.[ParentID], 0) = 0 END
ORDER BY t.[GroupFlag] DESC, t.[Name];
