-- Stand-in procedure (BCSqlServer): a medical certificate (O0600100) by its OIDR, for BCObjectUIO.Read.
-- params: @OIDR
SELECT m.*, 'O0600100' || m.[ID] AS [OIDR], m.[CertificateNumber] AS [Preview]
FROM [PersonalSMedicalCertificates] m WHERE m.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
