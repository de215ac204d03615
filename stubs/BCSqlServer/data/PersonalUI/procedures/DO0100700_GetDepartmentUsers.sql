-- Stand-in procedure (BCSqlServer): a department's employees to pick as order members (@OIDR = O0001604 + ID).
-- params: @OIDR
SELECT u.[ID], 'O0100100' || u.[ID] AS [OIDR], u.[LastName] || ' ' || u.[Name] AS [Preview], 0 AS [GroupFlag], 'User' AS [OType]
FROM [Users] u WHERE u.[DepartmentID] = CAST(substr(@OIDR, 9) AS INTEGER) AND u.[UsrRelDate] IS NULL ORDER BY 3;
