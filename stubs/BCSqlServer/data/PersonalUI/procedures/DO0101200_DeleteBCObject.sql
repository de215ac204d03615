-- Stand-in procedure (BCSqlServer): deletes an employment contract with its holiday norms, extra holidays and not-work days.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalContractHolidays] WHERE [PersonalContractGUID] = (SELECT [GUID] FROM [PersonalContracts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalContractExtraHolidays] WHERE [PersonalContractGUID] = (SELECT [GUID] FROM [PersonalContracts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalContractFixedExtraHolidays] WHERE [PersonalContractGUID] = (SELECT [GUID] FROM [PersonalContracts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalContractNotWorkDays] WHERE [PersonalContractGUID] = (SELECT [GUID] FROM [PersonalContracts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalContracts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
