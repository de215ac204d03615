-- Stand-in procedure (BCSqlServer): deletes a time code or an empty group; a code used in a sheet or schedule is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Įrašas susietas su kitais duomenimis.', 547) WHERE EXISTS (SELECT 1 FROM [PersonalTimeCodes]
  WHERE [ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)) OR EXISTS (SELECT 1 FROM [PersonalTimeTableRows]
  WHERE [PersonalTimeCodeID] = CAST(substr(@OIDR, 9) AS INTEGER)) OR EXISTS (SELECT 1 FROM [PersonalScheduleRows]
  WHERE [PersonalTimeCodeID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalTimeCodes] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
