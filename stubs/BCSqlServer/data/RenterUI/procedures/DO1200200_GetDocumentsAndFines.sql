-- Stand-in procedure (BCSqlServer): the fine documents list (frmCalculateRent): invoices made from taxes dated in the
-- period (From and To yyyyMMdd; @ByFineDocDates 1: those with a fine document dated in it), with their
-- payments and debt (@WithDebt 1: only those in debt), and after each invoice its fine documents (@WithFines 1).
-- A client numbered automatically (no ClientInternalCode) gets its ID as its number, as its card shows it.
-- params: @DateFrom, @DateTo, @TaxOIDR, @ClientID, @Municipality, @WithDebt, @WithFines, @ByFineDocDates
WITH [t] AS (SELECT date(substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2)) AS [DFrom], date(substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2)) AS [DTo]),
  [i] AS (SELECT e.[ID] AS [RenterExportedInvoiceID], d.[ID] AS [DocID], d.[GUID] AS [DocGUID], c.[ID] AS [ClientID],
    (SELECT sum(sl.[Amount] * sl.[Price]) FROM [Sales] sl WHERE sl.[DocumentGUID] = d.[GUID]) AS [DocSum],
    (SELECT ifnull(sum(p.[SumCover]), 0) FROM [RenterInvoicePayments] p WHERE p.[RenterExportedInvoiceID] = e.[ID]) AS [Paid]
  FROM [RenterExportedInvoices] e JOIN [Documents] d ON d.[GUID] = e.[DocumentGUID] JOIN [RenterClients] c ON c.[ID] = e.[RenterClientId]
  WHERE (ifnull(@ClientID, 0) = 0 OR c.[ID] = @ClientID)
    AND (ifnull(@TaxOIDR, '') = '' OR EXISTS (SELECT 1 FROM [RenterTaxValues] v JOIN [RenterTaxLines] l ON l.[RenterAreaTaxID] = v.[RenterAreaTaxID]
      WHERE v.[DocumentGUID] = d.[GUID] AND l.[TaxOIDR] = @TaxOIDR)))
SELECT 'INVOICE' AS [DocType], 'O1000100' || d.[ID] AS [OIDR], 'O1000100' || d.[ID] AS [InvoiceOIDR], 'O1200100' || c.[ID] AS [ClientOIDR],
  c.[ID] AS [RenterClientID], ifnull(c.[PayerOIDR], c.[ClientOIDR]) AS [PayerOIDR], ifnull(c.[ClientInternalCode], c.[ID]) AS [ClientInternalCode],
  ifnull(f.[Name], c.[Name]) AS [ClientName], ifnull(pf.[Name], f.[Name]) AS [PayerName], i.[RenterExportedInvoiceID],
  trim(ifnull(d.[Serija], '') || ' ' || ifnull(d.[Number], '')) AS [DocumentNumber], d.[Date] AS [DocumentDate], d.[PayDate] AS [PaymentTermin],
  (SELECT group_concat(DISTINCT l.[TaxType]) FROM [RenterTaxValues] v JOIN [RenterTaxLines] l ON l.[RenterAreaTaxID] = v.[RenterAreaTaxID]
    WHERE v.[DocumentGUID] = d.[GUID]) AS [TaxName], vf.[DateFrom] AS [TaxDateFrom], vt.[DateTo] AS [TaxDateTo],
  CAST(i.[DocSum] AS REAL) AS [DocumentSum], CAST(i.[Paid] AS REAL) AS [SumPayment], CAST(i.[DocSum] - i.[Paid] AS REAL) AS [SumDebt]
FROM [i] JOIN [Documents] d ON d.[ID] = i.[DocID] JOIN [RenterClients] c ON c.[ID] = i.[ClientID]
  LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR] LEFT JOIN [Firms] pf ON 'O0000100' || pf.[ID] = c.[PayerOIDR]
  LEFT JOIN [RenterTaxValues] vf ON vf.[ID] = (SELECT v.[ID] FROM [RenterTaxValues] v WHERE v.[DocumentGUID] = d.[GUID] ORDER BY v.[DateFrom] LIMIT 1)
  LEFT JOIN [RenterTaxValues] vt ON vt.[ID] = (SELECT v.[ID] FROM [RenterTaxValues] v WHERE v.[DocumentGUID] = d.[GUID] ORDER BY v.[DateTo] DESC LIMIT 1), [t]
WHERE (ifnull(@WithDebt, 0) = 0 OR i.[DocSum] - i.[Paid] > 0)
  AND (ifnull(@ByFineDocDates, 0) = 0 AND date(d.[Date]) BETWEEN t.[DFrom] AND t.[DTo] OR @ByFineDocDates = 1 AND EXISTS (SELECT 1 FROM [DocumentFines] df
    JOIN [Documents] fd ON fd.[GUID] = df.[FineDocumentGUID] WHERE df.[DocumentGUID] = d.[GUID] AND date(fd.[Date]) BETWEEN t.[DFrom] AND t.[DTo]))
UNION ALL
SELECT 'FINE', 'O1000100' || fd.[ID], 'O1000100' || d.[ID], 'O1200100' || c.[ID], c.[ID], ifnull(c.[PayerOIDR], c.[ClientOIDR]), ifnull(c.[ClientInternalCode], c.[ID]),
  ifnull(f.[Name], c.[Name]), ifnull(pf.[Name], f.[Name]), 0, trim(ifnull(fd.[Serija], '') || ' ' || ifnull(fd.[Number], '')), fd.[Date], fd.[PayDate], '',
  df.[DateFrom], df.[DateTo], CAST((SELECT sum(sl.[Amount] * sl.[Price]) FROM [Sales] sl WHERE sl.[DocumentGUID] = fd.[GUID]) AS REAL), CAST(0 AS REAL),
  CAST((SELECT sum(sl.[Amount] * sl.[Price]) FROM [Sales] sl WHERE sl.[DocumentGUID] = fd.[GUID]) AS REAL)
FROM [i] JOIN [Documents] d ON d.[ID] = i.[DocID] JOIN [DocumentFines] df ON df.[DocumentGUID] = d.[GUID] JOIN [Documents] fd ON fd.[GUID] = df.[FineDocumentGUID]
  JOIN [RenterClients] c ON c.[ID] = i.[ClientID] LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR]
  LEFT JOIN [Firms] pf ON 'O0000100' || pf.[ID] = c.[PayerOIDR], [t]
WHERE ifnull(@WithFines, 0) = 1 AND (ifnull(@ByFineDocDates, 0) = 0 AND date(d.[Date]) BETWEEN t.[DFrom] AND t.[DTo]
  OR @ByFineDocDates = 1 AND date(fd.[Date]) BETWEEN t.[DFrom] AND t.[DTo])
ORDER BY [PayerName], [InvoiceOIDR], [DocType] DESC;
