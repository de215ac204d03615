-- Stand-in procedure (BCSqlServer): the history of a premise's clients (the premise card's history, the action centre's premise
-- details): the versions of its client links that edits replaced and deletions removed (RenterAreaClientsHistory), rows of
-- one link together, newest first, with the client's and the region's names.
-- params: @OIDR
SELECT h.*, k.[Name] AS [ClientName], r.[Name] AS [Region]
FROM [RenterAreaClientsHistory] h LEFT JOIN [RenterClientNames] k ON k.[ID] = h.[RenterClientID] LEFT JOIN [Regions] r ON r.[ID] = h.[RegionID]
WHERE h.[RenterAddressAreaID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY h.[OriginalID], h.[ActionDate] DESC, h.[ID] DESC;
