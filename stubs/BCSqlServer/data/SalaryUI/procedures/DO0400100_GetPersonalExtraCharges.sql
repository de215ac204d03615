-- Stand-in procedure (BCSqlServer): an employee's extra charges (SalaryPersonalUIO's depended source; @OIDR = O0001401 + ID).
-- params: @OIDR
SELECT e.* FROM [SalaryPersonalExtraCharges] e JOIN [Users] u ON u.[GUID] = e.[PersonalExtraChargesGUID]
WHERE u.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY e.[DateFrom];
