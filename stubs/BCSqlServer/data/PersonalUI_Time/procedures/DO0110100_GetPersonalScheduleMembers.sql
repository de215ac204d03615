-- Stand-in procedure (BCSqlServer): the members of a schedule with the employee's name and title.
-- params: @OIDR
SELECT m.*, u.[Name] || ' ' || u.[LastName] AS [UserFullName], t.[Name] AS [TitleName]
FROM [PersonalScheduleMembers] m JOIN [PersonalSchedules] s ON s.[GUID] = m.[PersonalScheduleGUID]
LEFT JOIN [Users] u ON u.[ID] = m.[UserID] LEFT JOIN [PersonalTitles] t ON t.[ID] = m.[TitleID]
WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
