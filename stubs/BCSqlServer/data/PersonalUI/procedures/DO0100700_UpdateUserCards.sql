-- Stand-in procedure (BCSqlServer): a main order's members' cards take the department and title of the salary norms it gave.
-- params: @GUID
UPDATE [Users] SET [DepartmentID] = ifnull(n.[DepartmentID], [Users].[DepartmentID]), [TitleID] = ifnull(n.[TitleID], [Users].[TitleID])
FROM (SELECT s.* FROM [SalaryPersonalNorms] s JOIN [PersonalOrderMembers] m ON m.[GUID] = s.[PersonalOrderGUID]
      WHERE m.[OrderGUID] = upper(@GUID)) n
WHERE [Users].[ID] = n.[PersonalID];
