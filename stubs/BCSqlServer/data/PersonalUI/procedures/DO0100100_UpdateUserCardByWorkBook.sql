-- Stand-in procedure (BCSqlServer): writes a salary norm's department and title back to the employee's card.
-- params: @UserID, @ContractID, @ID
UPDATE [Users] SET [DepartmentID] = ifnull((SELECT [DepartmentID] FROM [SalaryPersonalNorms] WHERE [ID] = @ID), [DepartmentID]),
  [TitleID] = ifnull((SELECT [TitleID] FROM [SalaryPersonalNorms] WHERE [ID] = @ID), [TitleID])
WHERE [ID] = @UserID;
