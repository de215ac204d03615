-- Stand-in procedure (BCSqlServer): the BR operations ledger (BROperLedgerUIO): the BR lines dated @DateFrom to @DateTo
-- (yyyyMMdd), of the group @GroupOIDR ('' all), naming the addressee @Addressee (an OIDR, a kind such as O0000100, or ''
-- all); @OnlyOwn 0 takes every line of the operations that name it. Addressees and currency sums of both sides.
-- params: @DateFrom, @DateTo, @GroupOIDR, @Addressee, @OnlyOwn
SELECT o.[Number], br.[DateD], br.[AccountD], br.[AccountC], br.[SumA],
  (SELECT c.[SumCurr] FROM [BRCurrency] c WHERE c.[BRGUID] = br.[GUID] AND c.[Sign] = 1) AS [SumCurrD],
  (SELECT c.[SumCurr] FROM [BRCurrency] c WHERE c.[BRGUID] = br.[GUID] AND c.[Sign] = -1) AS [SumCurrC],
  (SELECT group_concat(p.[ShowString], ', ') FROM [BRProperties] p WHERE p.[BRGUID] = br.[GUID] AND p.[Sign] = 1) AS [AddresseeD],
  (SELECT group_concat(p.[ShowString], ', ') FROM [BRProperties] p WHERE p.[BRGUID] = br.[GUID] AND p.[Sign] = -1) AS [AddresseeC],
  o.[Comment]
FROM [BR] br JOIN [BROper] o ON o.[GUID] = br.[BROperGUID]
WHERE substr(br.[DateD], 1, 10) BETWEEN substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2)
                                    AND substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2)
  AND (ifnull(@GroupOIDR, '') = '' OR 'O0201400' || o.[BROperGroupID] = @GroupOIDR)
  AND (ifnull(@Addressee, '') = '' OR EXISTS (SELECT 1 FROM [BRProperties] p JOIN [BR] b ON b.[GUID] = p.[BRGUID]
        WHERE p.[FOIDR] LIKE @Addressee || '%' AND CASE WHEN @OnlyOwn = 1 THEN b.[GUID] = br.[GUID] ELSE b.[BROperGUID] = o.[GUID] END))
ORDER BY br.[DateD], o.[Number], br.[ID];
