-- Stand-in procedure (BCSqlServer): an employee's qualification certificates, newest first (Actual shows
-- ActualIdentification = 1).
-- params: @UserID
SELECT c.*, 'O0600200' || c.[ID] AS [OIDR], CASE WHEN c.[ActualIdentification] = 1 THEN 'Taip' ELSE 'Ne' END AS [Actual],
  q.[Name] AS [QualificationName], t.[Name] AS [QualificationTypeName], f.[Name] AS [FirmName]
FROM [PersonalSQualificationCertificates] c LEFT JOIN [PersonalSQualifications] q ON q.[ID] = c.[QualificationID]
  LEFT JOIN [PersonalSCertificateTypes] t ON t.[ID] = c.[QualificationCertificateTypeID] LEFT JOIN [Firms] f ON f.[ID] = c.[FirmID]
WHERE c.[UserID] = @UserID ORDER BY c.[CertificateDate] DESC;
