-- Stand-in procedure (BCSqlServer): the fines list (frmCalculateRent's fines tab): for each invoice made from taxes up to
-- the tax month (@DateTaxes), the debt periods inside the fine period (dates yyyyMMdd) after its payment term, cut by its
-- payments: one row per period with its days, the debt in it and the payment that ended it; the fine document that
-- already charges a period, if any. Filtered by tax and client ID (0 = all).
-- A client numbered automatically (no ClientInternalCode) gets its ID as its number, as its card shows it.
-- params: @DateTaxes, @DateFrom, @DateTo, @TaxOIDR, @ClientID, @Municipality, @OnlyWithDebt, @FineMaxDays
WITH [t] AS (SELECT date(substr(@DateTaxes, 1, 4) || '-' || substr(@DateTaxes, 5, 2) || '-' || substr(@DateTaxes, 7, 2)) AS [Taxes],
    date(substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2)) AS [FineFrom],
    date(substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2)) AS [FineTo]),
  [seg] AS (SELECT p.[RenterExportedInvoiceID] AS [InvoiceID], p.[ID] AS [PaymentID] FROM [RenterInvoicePayments] p, [t]
    WHERE date(p.[DatePayment]) <= [t].[FineTo] UNION ALL SELECT e.[ID], NULL FROM [RenterExportedInvoices] e),
  [x] AS (SELECT 'O1000100' || d.[ID] AS [InvoiceOIDR], d.[GUID] AS [InvoiceGUID], ifnull(c.[PayerOIDR], c.[ClientOIDR]) AS [PayerOIDR],
    ifnull(pf.[Name], f.[Name]) AS [PayerName], ifnull(c.[ClientInternalCode], c.[ID]) AS [ClientInternalCode],
    c.[ID] AS [RenterClientID], d.[Date] AS [DocumentDate],
    trim(ifnull(d.[Serija], '') || ' ' || ifnull(d.[Number], '')) AS [DocumentNumber], d.[PayDate] AS [PaymentTermin],
    CAST((SELECT sum(sl.[Amount] * sl.[Price]) FROM [Sales] sl WHERE sl.[DocumentGUID] = d.[GUID]) AS REAL) AS [DocumentSum],
    (SELECT min(v.[DateFrom]) || ' - ' || max(v.[DateTo]) FROM [RenterTaxValues] v WHERE v.[DocumentGUID] = d.[GUID]) AS [TaxPeriod],
    p.[DatePayment], p.[SumCover] AS [SumPayment],
    CAST((SELECT ifnull(sum(p2.[SumCover]), 0) FROM [RenterInvoicePayments] p2 WHERE p2.[RenterExportedInvoiceID] = e.[ID]
      AND date(p2.[DatePayment]) < ifnull(date(p.[DatePayment]), '9999') AND date(p2.[DatePayment]) <= t.[FineTo]) AS REAL) AS [SumPaymentToDate],
    max(date(d.[PayDate]), t.[FineFrom], ifnull((SELECT max(date(p2.[DatePayment])) FROM [RenterInvoicePayments] p2 WHERE p2.[RenterExportedInvoiceID] = e.[ID]
      AND date(p2.[DatePayment]) < ifnull(date(p.[DatePayment]), '9999') AND date(p2.[DatePayment]) <= t.[FineTo]), '0')) AS [DateFineFrom],
    ifnull(date(p.[DatePayment]), t.[FineTo]) AS [DateFineTo],
    (SELECT count(*) FROM [RenterInvoicePayments] p2 WHERE p2.[RenterExportedInvoiceID] = e.[ID]
      AND date(p2.[DatePayment]) < ifnull(date(p.[DatePayment]), '9999') AND date(p2.[DatePayment]) <= t.[FineTo]) + 1 AS [RowNumber]
  FROM [seg] s JOIN [RenterExportedInvoices] e ON e.[ID] = s.[InvoiceID] JOIN [Documents] d ON d.[GUID] = e.[DocumentGUID]
    JOIN [RenterClients] c ON c.[ID] = e.[RenterClientId] LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR]
    LEFT JOIN [Firms] pf ON 'O0000100' || pf.[ID] = c.[PayerOIDR] LEFT JOIN [RenterInvoicePayments] p ON p.[ID] = s.[PaymentID], [t]
  WHERE (ifnull(@ClientID, 0) = 0 OR c.[ID] = @ClientID)
    AND (SELECT max(date(v.[DateTo])) FROM [RenterTaxValues] v WHERE v.[DocumentGUID] = d.[GUID]) <= t.[Taxes]
    AND (ifnull(@TaxOIDR, '') = '' OR EXISTS (SELECT 1 FROM [RenterTaxValues] v JOIN [RenterTaxLines] l ON l.[RenterAreaTaxID] = v.[RenterAreaTaxID]
      WHERE v.[DocumentGUID] = d.[GUID] AND l.[TaxOIDR] = @TaxOIDR)))
SELECT x.*, x.[RowNumber] AS [SortOrder], x.[DateFineFrom] || ' - ' || x.[DateFineTo] AS [FinePeriod],
  CAST(julianday(x.[DateFineTo]) - julianday(x.[DateFineFrom]) AS INTEGER) AS [FineDays],
  x.[DocumentSum] - x.[SumPaymentToDate] AS [DebtToDate], CAST(0 AS REAL) AS [SumFine],
  ifnull((SELECT trim(ifnull(fd.[Serija], '') || ifnull(fd.[Number], '')) FROM [DocumentFines] df JOIN [Documents] fd ON fd.[GUID] = df.[FineDocumentGUID]
    WHERE df.[DocumentGUID] = x.[InvoiceGUID] AND date(df.[DateFrom]) <= x.[DateFineFrom] AND date(df.[DateTo]) >= x.[DateFineTo]), '') AS [FineDocument],
  ifnull((SELECT 'O1000100' || fd.[ID] FROM [DocumentFines] df JOIN [Documents] fd ON fd.[GUID] = df.[FineDocumentGUID]
    WHERE df.[DocumentGUID] = x.[InvoiceGUID] AND date(df.[DateFrom]) <= x.[DateFineFrom] AND date(df.[DateTo]) >= x.[DateFineTo]), '') AS [FineDocumentOIDR]
FROM [x] WHERE x.[DateFineTo] > x.[DateFineFrom] AND x.[DocumentSum] - x.[SumPaymentToDate] > 0
ORDER BY x.[PayerName], x.[InvoiceOIDR], x.[RowNumber];
