-- Stand-in procedure (BCSqlServer): an item of the certificate types reference (O0601602) by its OIDR, for BCObjectUIO.Read, with the
-- parent's and its own code (frmPersonalSReference).
-- params: @OIDR
SELECT c.*, 'O0601602' || c.[ID] AS [OIDR], c.[Name] AS [Preview], p.[Code] AS [ParentCode], c.[Code] AS [OwnCode]
FROM [PersonalSCertificateTypes] c LEFT JOIN [PersonalSCertificateTypes] p ON p.[ID] = c.[ParentID] WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
