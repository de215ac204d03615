-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for debt adjustment acts (O0202600),
-- with the client's data for printing (Client*).
-- params: @OIDR
SELECT a.*, 'O0202600' || a.[ID] AS [OIDR], trim(ifnull(a.[Serija], '') || ' ' || ifnull(a.[Number], '')) AS [Preview],
  f.[Name] AS [ClientName], f.[Code] AS [ClientCode], f.[Street] AS [ClientAddress], f.[Tel] AS [ClientPhone],
  f.[email] AS [ClientEmail], f.[Fax] AS [ClientFax]
FROM [BROperDebtAdjustments] a LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = a.[ClientOIDR]
WHERE a.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
