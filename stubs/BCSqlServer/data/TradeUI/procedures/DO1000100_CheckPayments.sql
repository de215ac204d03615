-- Stand-in procedure (BCSqlServer): whether a trade document has payments (DocumentSaleUIO/DocumentPurchaseUIO.CheckIsPayed:
-- IsPaid), i.e. operation lines that name as the debt they cover the document or its own BR operation (as GetPaymentsForSale).
-- params: @OIDR
SELECT EXISTS (SELECT 1 FROM [BRProperties] p JOIN [BR] br ON br.[GUID] = p.[BRGUID]
               WHERE p.[FOIDR] = @OIDR OR p.[FOIDR] IN (SELECT 'O0201500' || d.[ID] FROM [BROper] d WHERE d.[FOIDR] = @OIDR)) AS [IsPaid];
