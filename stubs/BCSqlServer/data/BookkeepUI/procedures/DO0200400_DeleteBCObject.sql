-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the chart of accounts
-- (O0200400); an account that has sub-accounts or BR lines is not deleted (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Sąskaita naudojama.', 547) FROM [BRAccountPlan] a WHERE a.[ID] = CAST(substr(@OIDR, 9) AS INTEGER)
  AND (EXISTS (SELECT 1 FROM [BRAccountPlan] WHERE [ParentID] = a.[ID])
       OR EXISTS (SELECT 1 FROM [BR] WHERE [AccountD] = a.[Account] OR [AccountC] = a.[Account]));
DELETE FROM [BRAccountPlan] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
