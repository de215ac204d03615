-- Stand-in procedure (BCSqlServer): payment notices for the e-mail centre (PayerUIO.GetParameters / FillViewSending).
-- @GroupCode: the chosen group's OwnCode ('' = all groups); @EndDate: last day of the month ('yyyyMMdd'); @Status: 0 not
-- sent, 1 sent, 2 all; @OnlyEmail: 1 = only payers who take notices by e-mail. The stand-in keeps no register of sent
-- notices (the e-mail centre's UpdateEMailRegistry), so every notice counts as not sent.
-- Result 1: one row per payer (UserID joins the results); result 2: the payer's charges up to the end date.
-- params: @GroupCode, @EndDate, @PersonOIDR, @Status, @OnlyEmail
SELECT p.[ID] AS [UserID], g.[Name] AS [GroupName], p.[Name] AS [PersonName], p.[Parameters], p.[EMail],
  p.[Name] AS [RecipientName], 'O0500100' || p.[ID] AS [UID], p.[ID] AS [UID_ID], SUM(c.[TotalDebt]) AS [SumA],
  NULL AS [SentDate], NULL AS [SecondSentDate], NULL AS [SentByUser], NULL AS [LastSentDate], NULL AS [LastSentSumA]
FROM [TaxPayers] p JOIN [TaxPayers] g ON g.[ID] = p.[ParentID]
  JOIN [TaxCharges] c ON c.[PayerID] = p.[ID] AND c.[Date] <= substr(@EndDate, 1, 4) || '-' || substr(@EndDate, 5, 2) || '-' || substr(@EndDate, 7, 2) || ' 23:59:59'
WHERE (@GroupCode = '' OR g.[OwnCode] = @GroupCode) AND @Status <> 1 AND (@OnlyEmail = 0 OR p.[DeliveryByEmail] = 1)
GROUP BY p.[ID], g.[Name], p.[Name], p.[Parameters], p.[EMail];
SELECT p.[ID] AS [UserID], g.[Name] AS [GroupName], p.[Name] AS [PersonName], c.[Date], c.[PaymentCode], c.[TaxName], c.[TotalDebt]
FROM [TaxPayers] p JOIN [TaxPayers] g ON g.[ID] = p.[ParentID]
  JOIN [TaxCharges] c ON c.[PayerID] = p.[ID] AND c.[Date] <= substr(@EndDate, 1, 4) || '-' || substr(@EndDate, 5, 2) || '-' || substr(@EndDate, 7, 2) || ' 23:59:59'
WHERE (@GroupCode = '' OR g.[OwnCode] = @GroupCode) AND @Status <> 1 AND (@OnlyEmail = 0 OR p.[DeliveryByEmail] = 1);
