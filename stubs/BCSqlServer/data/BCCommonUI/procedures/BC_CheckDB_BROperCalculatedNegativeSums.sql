-- Stand-in procedure (BCSqlServer): bookkeeping operations (BookkeepUI's BROper / BR) whose entries sum below zero
-- (CheckConsistencyView "Dokumento neigiama skola": column 0 is the message, OIDR opens the operation).
SELECT 'Nr. ' || ifnull(o.[Number], '') || ', ' || ifnull(date(o.[DateD]), '') || ', suma ' || sum(b.[SumA]) AS [Result],
  'O0201500' || o.[ID] AS [OIDR], NULL AS [OIDR1]
FROM [BROper] o JOIN [BR] b ON b.[BROperGUID] = o.[GUID] GROUP BY o.[ID] HAVING sum(b.[SumA]) < 0;
