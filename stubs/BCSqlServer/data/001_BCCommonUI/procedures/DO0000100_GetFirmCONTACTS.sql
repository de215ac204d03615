-- Stand-in procedure (BCSqlServer): the firm's contact persons (FirmView list; TitleName is the title reference's name).
-- params: @OIDR
SELECT c.*, 'O0002100' || c.[ID] AS [OIDR], r.[Name] AS [TitleName]
FROM [FirmContacts] c LEFT JOIN [PersonalTitles] r ON r.[ID] = c.[PersonalTitleID]
WHERE 'O0000100' || c.[FirmID] = @OIDR ORDER BY c.[ID];
