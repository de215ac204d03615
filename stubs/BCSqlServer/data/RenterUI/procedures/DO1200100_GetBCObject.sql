-- Stand-in procedure (BCSqlServer): a renter client or client group (O1200100) by its OIDR ('' or the OID: a new one).
-- A client's Preview is its firm's name; ParentCode is the group's name.
-- params: @OIDR
SELECT c.*, 'O1200100' || c.[ID] AS [OIDR], CASE WHEN c.[GroupFlag] = 1 THEN c.[Name] ELSE ifnull(f.[Name], c.[Name]) END AS [Preview],
  g.[Name] AS [ParentCode]
FROM [RenterClients] c LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR] LEFT JOIN [RenterClients] g ON g.[ID] = c.[ParentID]
WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
