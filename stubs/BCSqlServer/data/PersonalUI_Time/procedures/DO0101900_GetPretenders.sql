-- Stand-in procedure (BCSqlServer): the pretenders to a position (its OriginalID); those taken on show the employee's dates.
-- params: @PersonalStaffOriginalID
SELECT p.*, 'O0102100' || p.[ID] AS [OIDR], p.[LastName] || ' ' || p.[FirstName] AS [Preview], u.[UsrAccDate], u.[UsrRelDate]
FROM [PersonalStaffPretenders] p LEFT JOIN [Users] u ON u.[ID] = p.[UserID]
WHERE p.[PersonalStaffOriginalID] = @PersonalStaffOriginalID ORDER BY p.[LastName];
