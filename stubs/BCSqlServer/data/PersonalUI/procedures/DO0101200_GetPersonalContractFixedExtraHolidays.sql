-- Stand-in procedure (BCSqlServer): the contract's rows of [PersonalContractFixedExtraHolidays] (PersonalContractUIO's depended source).
-- params: @OIDR
SELECT h.* FROM [PersonalContractFixedExtraHolidays] h JOIN [PersonalContracts] c ON c.[GUID] = h.[PersonalContractGUID]
WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
