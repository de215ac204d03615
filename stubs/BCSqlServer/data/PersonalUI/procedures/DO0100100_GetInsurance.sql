-- Stand-in procedure (BCSqlServer): the employee's investment insurance periods (O0101600 rows), each with the tariff (a
-- percent) of its salary code valid at the period's start (SalaryCodeTariffs).
-- params: @OIDR
SELECT i.*, 'O0101600' || i.[ID] AS [OIDR], (SELECT t.[Tariff] FROM [SalaryCodeTariffs] t WHERE t.[SalaryCodeID] = i.[SalaryCodeID]
  AND t.[DateFrom] <= i.[DateFrom] ORDER BY t.[DateFrom] DESC LIMIT 1) AS [Tariff]
FROM [PersonalInsurance] i WHERE i.[UserID] = CAST(substr(@OIDR, 9) AS INTEGER)
ORDER BY i.[DateFrom];
