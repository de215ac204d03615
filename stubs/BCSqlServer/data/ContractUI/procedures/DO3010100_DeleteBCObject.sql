-- Stand-in procedure (BCSqlServer): deletes a contract (O3010100) with its sides and statuses.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [ContractSides] WHERE [ContractGUID] = (SELECT [GUID] FROM [Contracts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [ContractStatuses] WHERE [ContractGUID] = (SELECT [GUID] FROM [Contracts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [Contracts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
