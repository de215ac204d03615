-- Stand-in procedure (BCSqlServer): the rows of an employee's extra charges (SalaryPersonalUIO's depended source).
-- params: @OIDR
SELECT r.* FROM [SalaryPersonalExtraChargesRows] r JOIN [SalaryPersonalExtraCharges] e ON e.[GUID] = r.[PersonalExtraChargesGUID]
  JOIN [Users] u ON u.[GUID] = e.[PersonalExtraChargesGUID]
WHERE u.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY r.[DateFrom];
