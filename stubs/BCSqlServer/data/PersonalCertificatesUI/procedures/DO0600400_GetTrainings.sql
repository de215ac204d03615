-- Stand-in procedure (BCSqlServer): an employee's trainings, newest first, with the method, document type and firm names.
-- params: @UserID
SELECT t.*, 'O0600400' || t.[ID] AS [OIDR], t.[TrainingDate] AS [DocumentDate], m.[Name] AS [TrainingMethod],
  d.[Name] AS [DocumentType], f.[Name] AS [FirmName]
FROM [PersonalSTrainings] t LEFT JOIN [PersonalSTrainingMethods] m ON m.[ID] = t.[TrainingMethodID]
  LEFT JOIN [PersonalSTrainingDocumentTypes] d ON d.[ID] = t.[TrainingDocumentTypeID] LEFT JOIN [Firms] f ON f.[ID] = t.[FirmID]
WHERE t.[UserID] = @UserID ORDER BY t.[TrainingDate] DESC;
