-- Stand-in procedure (BCSqlServer): a tax type or tax group (O1200200) by its OIDR ('' or the OID: a new one).
-- params: @OIDR
SELECT t.*, 'O1200200' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [RenterTaxTypes] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
