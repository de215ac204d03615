-- Stand-in procedure (BCSqlServer): the date a premise's client link ends (frmRenterClientActions, frmRenterObjectAddressAreaActions
-- close the link at it): its client's "valid to", but not before the last calculated month's end of the link's taxes; nothing
-- when neither is known. (A date column, as the dialogs read it.)
-- params: @RenterAreaClientID
SELECT x.[ValidTo] AS [ValueDateTo]
FROM (SELECT c.[ValidTo] FROM [RenterAreaClients] ac JOIN [RenterClients] c ON c.[ID] = ac.[RenterClientID] WHERE ac.[ID] = @RenterAreaClientID
      UNION ALL
      SELECT v.[DateTo] FROM [RenterTaxValues] v JOIN [RenterAreaTaxes] t ON t.[ID] = v.[RenterAreaTaxID] WHERE t.[RenterAreaClientID] = @RenterAreaClientID) x
ORDER BY date(x.[ValidTo]) DESC LIMIT 1;
