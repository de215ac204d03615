-- Stand-in procedure (BCSqlServer): after a contract is saved, the employee's card takes the main open contract's start,
-- break-off, department and title.
-- params: @GUID
UPDATE [Users] SET [UsrAccDate] = c.[WorkFromDate], [UsrRelDate] = c.[BreakOffDate], [DepartmentID] = c.[DepartmentID],
  [TitleID] = c.[TitleID]
FROM (SELECT * FROM [PersonalContracts] WHERE [GUID] = upper(@GUID) AND [MainContractIndication] <> 0) c
WHERE [Users].[ID] = c.[UserID];
