-- Stand-in procedure (BCSqlServer): deletes a CRM contact (O3000100) with its tasks.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [CRMContactTasks] WHERE [ContactID] = CAST(substr(@OIDR, 9) AS INTEGER);
DELETE FROM [CRMContacts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
