-- Stand-in procedure (BCSqlServer): a qualification certificate (O0600200) by its OIDR, for BCObjectUIO.Read.
-- params: @OIDR
SELECT c.*, 'O0600200' || c.[ID] AS [OIDR], q.[Name] || ' (' || c.[CertificateNumber] || ')' AS [Preview]
FROM [PersonalSQualificationCertificates] c LEFT JOIN [PersonalSQualifications] q ON q.[ID] = c.[QualificationID]
WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
