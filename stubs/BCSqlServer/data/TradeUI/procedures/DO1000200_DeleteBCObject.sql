-- Stand-in procedure (BCSqlServer): deletes a document group (O1000200); a group that still holds groups or documents is
-- refused as SQL Server refuses a row others refer to (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra dokumentų arba grupių.', 547)
WHERE EXISTS (SELECT 1 FROM [DocumentGroups] WHERE [ParentID] = CAST(substr(@OIDR, 9) AS INTEGER))
   OR EXISTS (SELECT 1 FROM [Documents] WHERE [DocumentGroupID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [DocumentGroupProperties] WHERE [DocumentGroupID] = CAST(substr(@OIDR, 9) AS INTEGER);
DELETE FROM [DocumentGroups] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
