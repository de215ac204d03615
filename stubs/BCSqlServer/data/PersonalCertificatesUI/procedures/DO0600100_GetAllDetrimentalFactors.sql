-- Stand-in procedure (BCSqlServer): all harmful factors for frmMedicalCertificate; Flag marks those of the employee's
-- latest certificate, which a new certificate starts with.
-- params: @UserID
SELECT f.[ID], 'O0601601' || f.[ID] AS [OIDR], f.[Code], f.[Name],
  EXISTS (SELECT 1 FROM [PersonalSMedicalCertificateDetrimantalFactors] l WHERE l.[DetrimantalFactorID] = f.[ID]
    AND l.[MedicalSertificatesGUID] = (SELECT m.[GUID] FROM [PersonalSMedicalCertificates] m WHERE m.[UserID] = @UserID
      ORDER BY m.[InspectionDate] DESC LIMIT 1)) AS [Flag]
FROM [PersonalSDetrimentalFactors] f WHERE f.[GroupFlag] = 0 ORDER BY f.[Code];
