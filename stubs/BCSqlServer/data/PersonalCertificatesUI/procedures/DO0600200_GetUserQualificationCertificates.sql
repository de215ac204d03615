-- Stand-in procedure (BCSqlServer): an employee's qualification certificates to pick for a work-safety book
-- (frmWorkSafetyBook's selector; it offers only the appraised ones).
-- params: @UserID
SELECT c.[ID], 'O0600200' || c.[ID] AS [OIDR], q.[Name] || ' (' || c.[CertificateNumber] || ')' AS [Preview], 0 AS [GroupFlag],
  'T' AS [OType], c.[IsAppraising], c.[QualificationID]
FROM [PersonalSQualificationCertificates] c LEFT JOIN [PersonalSQualifications] q ON q.[ID] = c.[QualificationID]
WHERE c.[UserID] = @UserID ORDER BY c.[CertificateDate] DESC;
