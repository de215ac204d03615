-- Stand-in procedure (BCSqlServer): BR lines of other operations that refer to this one (frmBROperGeneral related
-- list and balance; PSign the side of the reference, Sign the side of the line's currency).
-- params: @OIDR, @FOIDR
SELECT br.[ID], br.[DateD], br.[AccountD], br.[AccountC], br.[SumA], c.[Sign], c.[FCurrencyCode], c.[SumCurr], NULL AS [Preview],
  o.[DateD] AS [BROperDate], o.[Number], o.[Comment], p.[Sign] AS [PSign]
FROM [BRProperties] p JOIN [BR] br ON br.[GUID] = p.[BRGUID] JOIN [BROper] o ON o.[GUID] = br.[BROperGUID]
  LEFT JOIN [BRCurrency] c ON c.[BRGUID] = br.[GUID]
WHERE length(@OIDR) > 8 AND p.[FOIDR] = @OIDR ORDER BY br.[DateD], br.[ID];
