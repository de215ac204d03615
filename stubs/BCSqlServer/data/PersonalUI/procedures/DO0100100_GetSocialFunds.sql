-- Stand-in procedure (BCSqlServer): the employee's social funds record (O0101800), if any.
-- params: @OIDR
SELECT s.[ID], 'O0101800' || s.[ID] AS [OIDR] FROM [SocialFundUsers] s WHERE s.[UserID] = CAST(substr(@OIDR, 9) AS INTEGER);
