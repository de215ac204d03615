-- Stand-in procedure (BCSqlServer): deletes a contact (task) type (O3000300) with its states.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [CRMContactStatusTypes] WHERE [TaskTypeID] = CAST(substr(@OIDR, 9) AS INTEGER);
DELETE FROM [CRMContactTypes] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
