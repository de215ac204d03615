-- Stand-in procedure (BCSqlServer): the payments that covered an invoice (frmShowPayments; @InvoiceID: its
-- RenterExportedInvoices row).
-- A client numbered automatically (no ClientInternalCode) gets its ID as its number, as its card shows it.
-- params: @InvoiceID
SELECT ifnull(f.[Name], c.[Name]) AS [ClientName], ifnull(c.[ClientInternalCode], c.[ID]) AS [ClientInternalCode],
  ifnull(pf.[Name], f.[Name]) AS [PayerName], p.[DatePayment], p.[Number], p.[SumCover], p.[Comment]
FROM [RenterInvoicePayments] p JOIN [RenterExportedInvoices] e ON e.[ID] = p.[RenterExportedInvoiceID] JOIN [RenterClients] c ON c.[ID] = e.[RenterClientId]
  LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR] LEFT JOIN [Firms] pf ON 'O0000100' || pf.[ID] = c.[PayerOIDR]
WHERE p.[RenterExportedInvoiceID] = @InvoiceID ORDER BY p.[DatePayment];
