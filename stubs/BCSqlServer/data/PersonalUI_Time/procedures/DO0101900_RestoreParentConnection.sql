-- Stand-in procedure (BCSqlServer): undoes a subordination change: the copies made that day (the moved item and everything under
-- it) are deleted and the versions they replaced are opened again.
-- params: @PersonalStaffID, @OldPersonalStaffID, @Date
WITH RECURSIVE t(ID) AS (SELECT @PersonalStaffID UNION ALL SELECT s.[ID] FROM [PersonalStaff] s JOIN t ON s.[ParentID] = t.ID)
UPDATE [PersonalStaffParentHistory] SET [DateTo] = NULL WHERE substr([DateTo], 1, 10) = date(CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) WHEN length(@Date) = 8 THEN substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END, '-1 day') AND [PersonalStaffGUID] IN
  (SELECT o.[GUID] FROM [PersonalStaff] o JOIN [PersonalStaff] n ON n.[OriginalID] = o.[OriginalID] AND n.[ID] <> o.[ID] JOIN t ON t.ID = n.[ID]);
WITH RECURSIVE t(ID) AS (SELECT @PersonalStaffID UNION ALL SELECT s.[ID] FROM [PersonalStaff] s JOIN t ON s.[ParentID] = t.ID)
DELETE FROM [PersonalStaffParentHistory] WHERE [PersonalStaffGUID] IN (SELECT s.[GUID] FROM [PersonalStaff] s JOIN t ON t.ID = s.[ID]);
WITH RECURSIVE t(ID) AS (SELECT @PersonalStaffID UNION ALL SELECT s.[ID] FROM [PersonalStaff] s JOIN t ON s.[ParentID] = t.ID)
DELETE FROM [PersonalStaff] WHERE [ID] IN (SELECT ID FROM t);
