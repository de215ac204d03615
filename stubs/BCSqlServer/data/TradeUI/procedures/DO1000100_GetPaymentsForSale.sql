-- Stand-in procedure (BCSqlServer): the payments of a trade document (PaymentsSaleView, "Mokėjimai"): per BR operation, the
-- lines that name as the debt they cover (BRProperties.FOIDR) the document or its own BR operation (BROper.FOIDR = the
-- document's OIDR), with the operation's date, number and comment.
-- params: @OIDR
SELECT o.[DateD], o.[Number], sum(br.[SumA]) AS [SumA], o.[Comment]
FROM [BRProperties] p JOIN [BR] br ON br.[GUID] = p.[BRGUID] JOIN [BROper] o ON o.[GUID] = br.[BROperGUID]
WHERE p.[FOIDR] = @OIDR OR p.[FOIDR] IN (SELECT 'O0201500' || d.[ID] FROM [BROper] d WHERE d.[FOIDR] = @OIDR)
GROUP BY o.[ID] ORDER BY o.[DateD], o.[ID];
