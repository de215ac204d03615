-- Stand-in procedure (BCSqlServer): the addressees of a template's lines (BRTemplateUIO.Read, table BRTemplateAddr).
-- params: @OIDR
SELECT r.* FROM [BRTemplateAddr] r JOIN [BRTemplateAcc] a ON a.[GUID] = r.[BRTemplateAccGUID] JOIN [BRTemplate] t ON t.[GUID] = a.[BRTemplateGUID]
WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY r.[ID];
