-- Stand-in procedure (BCSqlServer): the contract's rows of [PersonalContractHolidays] (PersonalContractUIO's depended source).
-- params: @OIDR
SELECT h.* FROM [PersonalContractHolidays] h JOIN [PersonalContracts] c ON c.[GUID] = h.[PersonalContractGUID]
WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
