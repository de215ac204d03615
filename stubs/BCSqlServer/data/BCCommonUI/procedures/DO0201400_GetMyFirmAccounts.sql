-- Stand-in procedure (BCSqlServer): the bank accounts of our own firm (BCObjectUIO.PrintableDocumentTags: bank tags and the
-- bank-accounts table tag read Name, Code (the bank's), AccountNumber; MainAccountFlag first).
-- params: @OnlyActive
SELECT a.[ID], 'O0000500' || a.[ID] AS [OIDR], b.[Name], b.[Code], b.[SWIFT], a.[AccountNumber], a.[MainAccountFlag],
  a.[AccountNumber] AS [Preview]
FROM [Accounts] a JOIN [Firms] f ON 'O0000100' || f.[ID] = a.[FOIDR] AND f.[IsMyFirm] = 1 LEFT JOIN [Banks] b ON b.[ID] = a.[BankID];
