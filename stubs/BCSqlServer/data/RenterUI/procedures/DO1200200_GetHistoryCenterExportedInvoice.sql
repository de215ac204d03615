-- Stand-in procedure (BCSqlServer): the action centre's invoices log (frmHistoryCenter, HistoryInvoiceParam "Sąskaitos"): the invoices
-- made from calculated taxes (RenterExportedInvoices and their sale documents) dated in the period (short dates), newest first, in
-- the client log's columns (its empty first part gives their types): Name and CardName the client, Note the invoice's number,
-- UserName who calculated its taxes; Flag 10 (reminder marked for printing) where the client's invoices go by post, else 11.
-- @UserID the user (O0100100 + ID, '' = all); @Checked: 0 marked only, 1 unmarked only, 2 both; @Firms: 0 persons only, 1 firms
-- only, 2 both; @ClientID a renter client (0 = all).
-- params: @UserID, @DateFrom, @DateTo, @Checked, @Firms, @ClientID
SELECT h.* FROM [RenterHistory] h WHERE 0
UNION ALL
SELECT * FROM (SELECT e.[ID], e.[RenterClientId], d.[Date], 1, CASE WHEN ifnull(c.[InvoiceDeliveryType], 0) = 0 THEN 10 ELSE 11 END AS [Flag],
    (SELECT v.[CreatedByUser] FROM [RenterTaxValues] v WHERE v.[DocumentGUID] = d.[GUID] LIMIT 1) AS [UserName], k.[Name],
    trim(ifnull(d.[Serija], '') || ' ' || ifnull(d.[Number], '')), k.[Name], 1, NULL
  FROM [RenterExportedInvoices] e JOIN [Documents] d ON d.[GUID] = e.[DocumentGUID] JOIN [RenterClients] c ON c.[ID] = e.[RenterClientId]
    JOIN [RenterClientNames] k ON k.[ID] = c.[ID]
  WHERE date(d.[Date]) BETWEEN date(@DateFrom) AND date(@DateTo) AND (ifnull(@ClientID, 0) = 0 OR c.[ID] = @ClientID)
    AND (ifnull(@Firms, 2) = 2 OR (c.[ClientOIDR] LIKE 'O0000100%') = (@Firms = 1))) x
WHERE (ifnull(@Checked, 2) = 2 OR x.[Flag] = 10 + @Checked)
  AND (ifnull(@UserID, '') = '' OR x.[UserName] = (SELECT u.[Name] || ' ' || u.[LastName] FROM [Users] u WHERE 'O0100100' || u.[ID] = @UserID))
ORDER BY 3 DESC;
