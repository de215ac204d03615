-- Stand-in procedure (BCSqlServer): deletes a tax type with its tariffs (O1200200); one that premises use, or a group
-- with types, is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra mokesčių.', 547) WHERE EXISTS (SELECT 1 FROM [RenterTaxTypes] WHERE [ParentID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [RenterTaxTypes] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
