-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObjectList, for banks (O0000300).
-- BankUIO sends 'OIDR','',onlyActive (the list: '' at the top; a bank's own OIDR answers its children, none) or '',N'text',0
-- (find). Rows: ID, OIDR, Preview, Active (the icon).
-- params: @OIDR, @Find, @OnlyActive
SELECT b.[ID], 'O0000300' || b.[ID] AS [OIDR], b.[Name] AS [Preview], b.[Active] FROM [Banks] b
WHERE (ifnull(@Find, '') = '' OR b.[Name] LIKE '%' || @Find || '%') AND (ifnull(@OnlyActive, 0) = 0 OR b.[Active] = 1)
  AND length(ifnull(@OIDR, '')) <= 8
ORDER BY b.[Name];
