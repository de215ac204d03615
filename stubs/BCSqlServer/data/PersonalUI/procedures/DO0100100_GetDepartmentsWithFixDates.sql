-- Stand-in procedure (BCSqlServer): departments with their locking dates (block updating).
-- params:
SELECT [ID], [Name], [DatePrimary], [DateMain] FROM [PersonalDepartments] WHERE [GroupFlag] = 0 ORDER BY [Name];
