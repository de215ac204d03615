-- Stand-in procedure (BCSqlServer): a training (O0600400) by its OIDR, for BCObjectUIO.Read.
-- params: @OIDR
SELECT t.*, 'O0600400' || t.[ID] AS [OIDR], t.[TrainingName] AS [Preview]
FROM [PersonalSTrainings] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
