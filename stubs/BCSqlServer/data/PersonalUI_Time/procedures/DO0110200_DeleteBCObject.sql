-- Stand-in procedure (BCSqlServer): deletes a day-regime variant with its breaks; one a template or schedule uses is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Įrašas susietas su kitais duomenimis.', 547) WHERE EXISTS (SELECT 1 FROM [PersonalWorkRegimeRows]
  WHERE [PersonalScheduleRowTypeID] = CAST(substr(@OIDR, 9) AS INTEGER)) OR EXISTS (SELECT 1 FROM [PersonalScheduleRows]
  WHERE [PersonalScheduleRowTypeID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalScheduleRowTypeBreaks] WHERE [PersonalScheduleRowTypeGUID] = (SELECT [GUID] FROM [PersonalScheduleRowTypes]
  WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalScheduleRowTypes] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
