-- Stand-in procedure (BCSqlServer): deletes a staff item with its parent history; an item with items under it or with an employee
-- ever assigned is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Įrašas susietas su kitais duomenimis.', 547) WHERE EXISTS (SELECT 1 FROM [PersonalStaff]
  WHERE [ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)) OR EXISTS (SELECT 1 FROM [PersonalStaffUsers] u JOIN [PersonalStaff] s
  ON s.[OriginalID] = u.[PersonalStaffOriginalID] WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalStaffParentHistory] WHERE [PersonalStaffGUID] = (SELECT [GUID] FROM [PersonalStaff] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalStaff] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
