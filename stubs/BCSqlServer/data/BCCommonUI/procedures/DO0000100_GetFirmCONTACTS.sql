-- Stand-in procedure (BCSqlServer): the firm's contact persons (FirmView list; TitleName is the title reference's name).
-- IsMain and SortOrder (the contact's place in the list, the main one first) rank ContactView's auto-fill.
-- params: @OIDR
SELECT c.*, 'O0002100' || c.[ID] AS [OIDR], r.[Name] AS [TitleName], IFNULL(c.[FlagMain], 0) AS [IsMain],
  ROW_NUMBER() OVER (ORDER BY c.[FlagMain] DESC, c.[ID]) AS [SortOrder]
FROM [FirmContacts] c LEFT JOIN [PersonalTitles] r ON r.[ID] = c.[PersonalTitleID]
WHERE 'O0000100' || c.[FirmID] = @OIDR ORDER BY c.[ID];
