-- Stand-in procedure (BCSqlServer): an employee's employment contracts (@OIDR = O0100100 or O0001401 + the user's ID).
-- params: @OIDR
SELECT c.*, 'O0101200' || c.[ID] AS [OIDR] FROM [PersonalContracts] c
WHERE c.[UserID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY c.[ContractDate];
