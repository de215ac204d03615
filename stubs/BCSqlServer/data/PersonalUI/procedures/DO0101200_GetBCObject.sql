-- Stand-in procedure (BCSqlServer): an employment contract (O0101200) by its OIDR, or '' for a new one (PersonalContractUIO).
-- params: @OIDR
SELECT c.*, 'O0101200' || c.[ID] AS [OIDR], 'Darbo sutartis Nr. ' || ifnull(c.[Number], '') AS [Preview]
FROM [PersonalContracts] c WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
