-- Stand-in procedure (BCSqlServer): marks one contract of the employee as the main one (the others lose the mark).
-- params: @UserID, @OIDR
UPDATE [PersonalContracts] SET [MainContractIndication] = CASE WHEN [ID] = CAST(substr(@OIDR, 9) AS INTEGER) THEN 1 ELSE 0 END
WHERE [UserID] = @UserID;
