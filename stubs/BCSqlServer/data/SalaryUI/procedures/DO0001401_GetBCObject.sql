-- Stand-in procedure (BCSqlServer): a user (O0001401) by its OIDR, for BCObjectUIO.Read; SalaryPersonalUIO and
-- SalaryCardUIO read the employee's row through it (O0400100/O0400300 + ID become O0001401 + ID).
-- params: @OIDR
SELECT u.*, 'O0001401' || u.[ID] AS [OIDR], u.[Name] || ' ' || u.[LastName] AS [Preview]
FROM [Users] u WHERE u.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
