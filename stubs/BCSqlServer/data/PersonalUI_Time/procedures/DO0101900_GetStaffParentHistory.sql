-- Stand-in procedure (BCSqlServer): the subordination history rows of a staff item (PersonalStaffUIO's depended source).
-- params: @OIDR
SELECT h.* FROM [PersonalStaffParentHistory] h JOIN [PersonalStaff] s ON s.[GUID] = h.[PersonalStaffGUID]
WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
