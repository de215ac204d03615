-- Stand-in procedure (BCSqlServer): a firm's full row for printing (ContractUIO's side tags, TradeUI's reminder tags: Name, Code,
-- VATCode, Street, NameRegion, NameCountry, PostCode, Tel, Email).
-- params: @OIDR
SELECT f.*, 'O0000100' || f.[ID] AS [OIDR], f.[Name] AS [Preview] FROM [Firms] f WHERE f.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
