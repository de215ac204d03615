-- Stand-in procedure (BCSqlServer): deletes a contract type or an empty type group (O3010201).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [ContractTypes] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER) AND NOT EXISTS (SELECT 1 FROM [ContractTypes] WHERE [ParentID] = CAST(substr(@OIDR, 9) AS INTEGER));
