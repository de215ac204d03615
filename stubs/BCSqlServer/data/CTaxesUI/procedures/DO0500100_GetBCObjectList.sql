-- Stand-in procedure (BCSqlServer): the payers tree (O0500100). PayerUIO sends '' for the top level (the groups) or a
-- group's OIDR for its payers; BCObjectUIO.FindObject sends 'O0500100', N'text'.
-- params: @OIDR, @Find
SELECT p.[ID], 'O0500100' || p.[ID] AS [OIDR], p.[Name] AS [Preview], p.[GroupFlag], p.[OType], p.[OwnCode]
FROM [TaxPayers] p
WHERE CASE WHEN @Find IS NOT NULL THEN p.[Name] LIKE '%' || @Find || '%'
           WHEN length(@OIDR) > 8 THEN p.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE p.[ParentID] IS NULL END
ORDER BY p.[GroupFlag] DESC, p.[Name];
