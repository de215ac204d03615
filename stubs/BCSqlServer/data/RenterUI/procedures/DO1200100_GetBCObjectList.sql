-- Stand-in procedure (BCSqlServer): the clients tree (O1200100): groups and clients under the parent's OIDR ('' for the
-- top). RenterClientUIO sends the OIDR, '' and the "preview with quantities" setting (1: a group shows its number of
-- clients); its Find sends '' and the text (clients by name or number).
-- params: @OIDR, @Find, @Preview
SELECT c.[ID], 'O1200100' || c.[ID] AS [OIDR],
  CASE WHEN c.[GroupFlag] = 1 THEN c.[Name] || CASE WHEN ifnull(@Preview, 0) = 1
         THEN ' (' || (SELECT count(*) FROM [RenterClients] k WHERE k.[ParentID] = c.[ID] AND k.[GroupFlag] = 0) || ')' ELSE '' END
       ELSE ifnull(f.[Name], c.[Name]) END AS [Preview],
  c.[GroupFlag], c.[ParentID], CASE WHEN c.[GroupFlag] = 1 THEN 'GROUP' ELSE 'CLIENT' END AS [OType], c.[ClientOIDR], c.[ClientInternalCode]
FROM [RenterClients] c LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR]
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN c.[GroupFlag] = 0 AND (f.[Name] LIKE '%' || @Find || '%' OR c.[ClientInternalCode] LIKE '%' || @Find || '%')
           WHEN length(@OIDR) > 8 THEN c.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(c.[ParentID], 0) = 0 END
ORDER BY c.[GroupFlag] DESC, 3;
