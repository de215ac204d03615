-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObjectList, for currencies (O0002200).
-- CurrencyUIO sends 'OIDR',onlyActive ('' at the top; a currency's own OIDR answers its children, none). Rows: ID, OIDR,
-- Preview, Active, BaseCurrency (CurrencyUIO.GetIconKey, menu).
-- params: @OIDR, @OnlyActive
SELECT c.[ID], 'O0002200' || c.[ID] AS [OIDR], c.[Code] || ' ' || ifnull(c.[Name], '') AS [Preview], c.[Code], c.[Active], c.[BaseCurrency]
FROM [Currencies] c WHERE (ifnull(@OnlyActive, 0) = 0 OR c.[Active] = 1) AND length(ifnull(@OIDR, '')) <= 8 ORDER BY c.[BaseCurrency] DESC, c.[Code];
