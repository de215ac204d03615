-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for operation groups (O0201400).
-- A group that still holds groups or operations is not deleted (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [BROperGroups] WHERE [ParentID] = CAST(substr(@OIDR, 9) AS INTEGER))
  OR EXISTS (SELECT 1 FROM [BROper] WHERE [BROperGroupID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [BROperGroups] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
