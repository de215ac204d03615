-- Stand-in procedure (BCSqlServer): an employee's work-safety book entries, newest first, with the qualification (and its
-- actuality) of the certificate each names.
-- params: @UserID
SELECT b.*, 'O0600300' || b.[ID] AS [OIDR], c.[QualificationID], c.[ActualIdentification], q.[Name] AS [QualificationName],
  f.[Name] AS [FirmName]
FROM [PersonalSWorkSafetyBooks] b LEFT JOIN [PersonalSQualificationCertificates] c ON c.[ID] = b.[QualificationCertificateID]
  LEFT JOIN [PersonalSQualifications] q ON q.[ID] = c.[QualificationID] LEFT JOIN [Firms] f ON f.[ID] = b.[FirmID]
WHERE b.[UserID] = @UserID ORDER BY b.[CertificationDateFrom] DESC;
