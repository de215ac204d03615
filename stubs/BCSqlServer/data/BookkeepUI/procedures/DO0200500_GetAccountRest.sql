-- Stand-in procedure (BCSqlServer): the rest of an account (and its sub-accounts) before the date @Date (yyyyMMdd), debit
-- minus credit, of the lines naming the addressee @Addressee ('' all) (AccountTurnOverLedgerUIO, the cash journal); one row
-- in the base currency, through [AccountRestRows] for the column types.
-- params: @Account, @Date, @Addressee
DELETE FROM [AccountRestRows];
INSERT INTO [AccountRestRows] ([CurrCode], [RestLt], [RestCurr], [SortOrder])
SELECT ifnull((SELECT c.[Code] FROM [Firms] f JOIN [Currencies] c ON c.[ID] = f.[BaseCurrencyID] WHERE f.[IsMyFirm] = 1), ''), [Rest], [Rest], 1
FROM (SELECT ifnull(sum(CASE WHEN br.[AccountD] LIKE @Account || '%' THEN br.[SumA] ELSE 0 END
    - CASE WHEN br.[AccountC] LIKE @Account || '%' THEN br.[SumA] ELSE 0 END), 0) AS [Rest]
  FROM [BR] br
  WHERE substr(br.[DateD], 1, 10) < substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2)
    AND (ifnull(@Addressee, '') = '' OR EXISTS (SELECT 1 FROM [BRProperties] p WHERE p.[BRGUID] = br.[GUID] AND p.[FOIDR] LIKE @Addressee || '%')));
SELECT * FROM [AccountRestRows];
