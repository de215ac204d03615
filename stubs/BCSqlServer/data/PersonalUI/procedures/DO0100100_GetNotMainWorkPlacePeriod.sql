-- Stand-in procedure (BCSqlServer): the employee's periods of work in a not-main workplace (O0101700 rows).
-- params: @UserID
SELECT w.*, 'O0101700' || w.[ID] AS [OIDR] FROM [PersonalNotMainWorkPlace] w WHERE w.[UserID] = @UserID ORDER BY w.[DateFrom];
