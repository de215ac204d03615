-- Stand-in procedure (BCSqlServer): deletes a norm year with its month rows, or a variant without years (else 547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Įrašas susietas su kitais duomenimis.', 547) WHERE EXISTS (SELECT 1 FROM [PersonalWorkTimeNorms]
  WHERE [ParentID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalWorkTimeNormRows] WHERE [PersonalWorkTimeNormGUID] = (SELECT [GUID] FROM [PersonalWorkTimeNorms]
  WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalWorkTimeNorms] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
