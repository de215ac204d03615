-- Stand-in procedure (BCSqlServer): the harmful factors linked to a medical certificate (MedicalCertificateUIO's depended
-- source, saved with it).
-- params: @OIDR
SELECT l.* FROM [PersonalSMedicalCertificateDetrimantalFactors] l
  JOIN [PersonalSMedicalCertificates] m ON m.[GUID] = l.[MedicalSertificatesGUID]
WHERE m.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
