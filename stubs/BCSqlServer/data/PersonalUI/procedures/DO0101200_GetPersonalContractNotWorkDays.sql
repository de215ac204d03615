-- Stand-in procedure (BCSqlServer): the contract's rows of [PersonalContractNotWorkDays] (PersonalContractUIO's depended source).
-- params: @OIDR
SELECT h.* FROM [PersonalContractNotWorkDays] h JOIN [PersonalContracts] c ON c.[GUID] = h.[PersonalContractGUID]
WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
