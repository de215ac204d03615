-- Stand-in procedure (BCSqlServer): the clients of a group (RenterClientGroupView's list).
-- params: @OIDR
SELECT c.[ID], 'O1200100' || c.[ID] AS [OIDR], ifnull(f.[Name], c.[Name]) AS [Preview], c.[GroupFlag]
FROM [RenterClients] c LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR]
WHERE c.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER) AND c.[GroupFlag] = 0 ORDER BY 3;
