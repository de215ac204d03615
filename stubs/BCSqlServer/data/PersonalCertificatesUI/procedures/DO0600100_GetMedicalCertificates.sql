-- Stand-in procedure (BCSqlServer): an employee's medical certificates, newest first, with their harmful factors' names.
-- params: @UserID
SELECT m.*, 'O0600100' || m.[ID] AS [OIDR],
  (SELECT group_concat(f.[Name], ', ') FROM [PersonalSMedicalCertificateDetrimantalFactors] l
     JOIN [PersonalSDetrimentalFactors] f ON f.[ID] = l.[DetrimantalFactorID] WHERE l.[MedicalSertificatesGUID] = m.[GUID]) AS [Factors]
FROM [PersonalSMedicalCertificates] m WHERE m.[UserID] = @UserID ORDER BY m.[InspectionDate] DESC;
