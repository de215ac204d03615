-- Stand-in procedure (BCSqlServer): the history of a premise's card (its "Istorija"): the versions its edits replaced and its
-- deletion removed (RenterObjectAddressAreasHistory, kept by triggers), newest first, with the destination's name.
-- params: @OIDR
SELECT h.*, d.[Name] AS [DestinationName]
FROM [RenterObjectAddressAreasHistory] h LEFT JOIN [RenterDestinations] d ON d.[ID] = h.[DestinationID]
WHERE h.[OriginalID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY h.[ActionDate] DESC, h.[ID] DESC;
