-- Stand-in procedure (BCSqlServer): the date a client's premise link ends, as DO1200600_GetCalculatedClientAreaDate (the actions
-- dialogs call that one): its client's "valid to", but not before the last calculated month's end of the link's taxes.
-- params: @RenterAreaClientID
SELECT x.[ValidTo] AS [ValueDateTo]
FROM (SELECT c.[ValidTo] FROM [RenterAreaClients] ac JOIN [RenterClients] c ON c.[ID] = ac.[RenterClientID] WHERE ac.[ID] = @RenterAreaClientID
      UNION ALL
      SELECT v.[DateTo] FROM [RenterTaxValues] v JOIN [RenterAreaTaxes] t ON t.[ID] = v.[RenterAreaTaxID] WHERE t.[RenterAreaClientID] = @RenterAreaClientID) x
ORDER BY date(x.[ValidTo]) DESC LIMIT 1;
