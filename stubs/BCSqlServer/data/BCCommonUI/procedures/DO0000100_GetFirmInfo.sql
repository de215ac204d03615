-- Stand-in procedure (BCSqlServer): the firm's info notes (FirmView: Info, DateFrom, DateTo, UserName, Priority, Color, BColor).
-- params: @OIDR, @Mode
SELECT i.*, u.[Name] || ' ' || u.[LastName] AS [UserName] FROM [FirmInfo] i LEFT JOIN [Users] u ON u.[ID] = i.[UserID]
WHERE 'O0000100' || i.[FirmID] = @OIDR;
