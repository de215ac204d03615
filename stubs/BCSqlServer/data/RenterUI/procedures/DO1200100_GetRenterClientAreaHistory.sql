-- Stand-in procedure (BCSqlServer): the history of a client's premises links (the client card's history, the action centre's
-- client details): the link versions edits replaced and deletions removed (RenterAreaClientsHistory), rows of one link
-- together, newest first, with the premise's address (FullAddress) and the region's name.
-- params: @OIDR
SELECT h.*, n.[Name] AS [FullAddress], r.[Name] AS [Region]
FROM [RenterAreaClientsHistory] h LEFT JOIN [RenterAreaNames] n ON n.[ID] = h.[RenterAddressAreaID] LEFT JOIN [Regions] r ON r.[ID] = h.[RegionID]
WHERE h.[RenterClientID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY h.[OriginalID], h.[ActionDate] DESC, h.[ID] DESC;
