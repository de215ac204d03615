-- Stand-in procedure (BCSqlServer): the months (last days) and departments of the stored sheets.
-- params:
SELECT [ID], [DateD], [DepartmentID] FROM [PersonalTimeTables];
