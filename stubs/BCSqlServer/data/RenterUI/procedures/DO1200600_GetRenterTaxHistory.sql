-- Stand-in procedure (BCSqlServer): the history of a premise's taxes (the premise card's history, the action centre's premise
-- details): the versions edits replaced and deletions removed (RenterAreaTaxesHistory), rows of one tax together, newest
-- first, with the tax type's name and the paying client (the client of the tax's link).
-- params: @OIDR
SELECT h.*, tt.[Name] AS [TaxType], ac.[RenterClientID], k.[Name] AS [ClientName]
FROM [RenterAreaTaxesHistory] h LEFT JOIN [RenterTaxTypes] tt ON tt.[ID] = h.[RenterTaxTypeID]
  LEFT JOIN [RenterAreaClients] ac ON ac.[ID] = h.[RenterAreaClientID] LEFT JOIN [RenterClientNames] k ON k.[ID] = ac.[RenterClientID]
WHERE h.[RenterAddressAreaID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY h.[OriginalID], h.[ActionDate] DESC, h.[ID] DESC;
