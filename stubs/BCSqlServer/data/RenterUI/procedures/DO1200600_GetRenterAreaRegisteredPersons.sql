-- Stand-in procedure (BCSqlServer): the persons registered at a premise through its clients (depended source
-- RenterAreaRegisteredPersons).
-- params: @OIDR
SELECT p.* FROM [RenterAreaRegisteredPersons] p JOIN [RenterAreaClients] ac ON ac.[ID] = p.[RenterAreaClientID]
WHERE ac.[RenterAddressAreaID] = CAST(substr(@OIDR, 9) AS INTEGER);
