-- Stand-in procedure (BCSqlServer): an employee (O0100100 + the user's ID) as the user's row, or '' for a new one (the staff
-- list's settings views read the object this way; the card itself reads O0001401 + ID).
-- params: @OIDR
SELECT u.*, 'O0001401' || u.[ID] AS [OIDR], u.[Name] || ' ' || u.[LastName] AS [Preview]
FROM [Users] u WHERE u.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
