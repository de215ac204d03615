-- Stand-in procedure (BCSqlServer): deletes a template with its day rows, or an empty group; a template that contracts or salary
-- norms name, or a group with templates, is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Įrašas susietas su kitais duomenimis.', 547) WHERE EXISTS (SELECT 1 FROM [PersonalWorkRegimes]
  WHERE [ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)) OR EXISTS (SELECT 1 FROM [PersonalContracts]
  WHERE [WorkRegimeID] = CAST(substr(@OIDR, 9) AS INTEGER)) OR EXISTS (SELECT 1 FROM [SalaryPersonalNorms]
  WHERE [WorkRegimeID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalWorkRegimeRows] WHERE [PersonalWorkRegimeGUID] = (SELECT [GUID] FROM [PersonalWorkRegimes]
  WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalWorkRegimes] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
