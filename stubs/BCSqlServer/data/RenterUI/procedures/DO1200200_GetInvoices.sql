-- Stand-in procedure (BCSqlServer): the invoices made from calculated taxes (frmCalculateRent's invoices list): one row per
-- sale document of the period (dates in the client's short format, an empty To: open) with its client, payer, sum, what
-- its payments covered, the taxes' period and names; filtered by tax, client and premise OIDR ('' = all) and by the
-- clients' delivery (post, e-mail, none; none ticked = all).
-- A client numbered automatically (no ClientInternalCode) gets its ID as its number, as its card shows it.
-- params: @DateFrom, @DateTo, @TaxOIDR, @ClientOIDR, @AddressOIDR, @Reserved, @Reserved2, @ByPost, @ByEmail, @NotSent
SELECT e.[ID], e.[RenterClientId] AS [RenterClientID], 'O1200100' || c.[ID] AS [ClientOIDR], ifnull(c.[PayerOIDR], c.[ClientOIDR]) AS [PayerOIDR],
  ifnull(c.[ClientInternalCode], c.[ID]) AS [ClientInternalCode], ifnull(f.[Name], c.[Name]) AS [ClientName],
  ifnull(pf.[Name], f.[Name]) AS [PayerName], c.[InvoiceDeliveryType],
  (SELECT sum(s.[Amount] * s.[Price]) FROM [Sales] s WHERE s.[DocumentGUID] = d.[GUID]) AS [SumA], e.[ID] AS [InvoiceID],
  (SELECT ifnull(sum(p.[SumCover]), 0) FROM [RenterInvoicePayments] p WHERE p.[RenterExportedInvoiceID] = e.[ID]) AS [SumCover],
  trim(ifnull(d.[Serija], '') || ' ' || ifnull(d.[Number], '')) AS [DocumentNumber], d.[Date] AS [DocumentDate], d.[PayDate] AS [PaymentTermin],
  'O1000100' || d.[ID] AS [DocumentOIDR], d.[GUID] AS [DocumentGUID],
  (SELECT group_concat(DISTINCT l.[TaxType]) FROM [RenterTaxValues] v JOIN [RenterTaxLines] l ON l.[RenterAreaTaxID] = v.[RenterAreaTaxID]
    WHERE v.[DocumentGUID] = d.[GUID]) AS [TaxName],
  (SELECT min(v.[DateFrom]) FROM [RenterTaxValues] v WHERE v.[DocumentGUID] = d.[GUID]) AS [TaxDateFrom],
  (SELECT max(v.[DateTo]) FROM [RenterTaxValues] v WHERE v.[DocumentGUID] = d.[GUID]) AS [TaxDateTo],
  (SELECT l.[AddressName] FROM [RenterTaxValues] v JOIN [RenterTaxLines] l ON l.[RenterAreaTaxID] = v.[RenterAreaTaxID]
    WHERE v.[DocumentGUID] = d.[GUID] LIMIT 1) AS [Address]
FROM [RenterExportedInvoices] e JOIN [Documents] d ON d.[GUID] = e.[DocumentGUID] JOIN [RenterClients] c ON c.[ID] = e.[RenterClientId]
  LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR] LEFT JOIN [Firms] pf ON 'O0000100' || pf.[ID] = c.[PayerOIDR]
WHERE date(d.[Date]) BETWEEN date(@DateFrom) AND date(ifnull(nullif(@DateTo, ''), '9999-12-31'))
  AND (ifnull(@ClientOIDR, '') = '' OR 'O1200100' || c.[ID] = @ClientOIDR)
  AND (ifnull(@TaxOIDR, '') = '' AND ifnull(@AddressOIDR, '') = '' OR EXISTS (SELECT 1 FROM [RenterTaxValues] v JOIN [RenterTaxLines] l
    ON l.[RenterAreaTaxID] = v.[RenterAreaTaxID] WHERE v.[DocumentGUID] = d.[GUID] AND (ifnull(@TaxOIDR, '') = '' OR l.[TaxOIDR] = @TaxOIDR)
    AND (ifnull(@AddressOIDR, '') = '' OR l.[AreaOIDR] = @AddressOIDR)))
  AND (ifnull(@ByPost, 0) + ifnull(@ByEmail, 0) + ifnull(@NotSent, 0) = 0 OR @ByPost = 1 AND ifnull(c.[InvoiceDeliveryType], 0) = 0
    OR @ByEmail = 1 AND c.[InvoiceDeliveryType] = 1 OR @NotSent = 1 AND c.[InvoiceDeliveryType] = 2)
ORDER BY 7, d.[Number];
