-- Stand-in procedure (BCSqlServer): where else a person is registered (frmInputRegisteredPerson, frmAddClient): the
-- other premise links of the person open at the date.
-- params: @PersonID, @Date, @PersonCount
SELECT p.[ValidFrom], p.[ValidTo], ac.[RenterClientID] AS [RenterClientId], '' AS [Name], '' AS [AddressName]
FROM [RenterAreaRegisteredPersons] p JOIN [RenterAreaClients] ac ON ac.[ID] = p.[RenterAreaClientID]
WHERE p.[PersonID] = @PersonID AND (p.[ValidTo] IS NULL OR date(p.[ValidTo]) >= date(@Date));
