-- Stand-in procedure (BCSqlServer): the history of a client's card: the versions its edits replaced and its deletion removed
-- (RenterClientsHistory, kept by triggers), newest first, with the client's and the payer's firm names.
-- params: @OIDR
SELECT h.*, f.[Name] AS [ClientName], ifnull(pf.[Name], f.[Name]) AS [PayerName]
FROM [RenterClientsHistory] h LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = h.[ClientOIDR] LEFT JOIN [Firms] pf ON 'O0000100' || pf.[ID] = h.[PayerOIDR]
WHERE h.[OriginalID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY h.[ActionDate] DESC, h.[ID] DESC;
