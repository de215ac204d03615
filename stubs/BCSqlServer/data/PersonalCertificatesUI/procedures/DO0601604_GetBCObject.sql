-- Stand-in procedure (BCSqlServer): an item of the training document types reference (O0601604) by its OIDR, for BCObjectUIO.Read, with the
-- parent's and its own code (frmPersonalSReference).
-- params: @OIDR
SELECT c.*, 'O0601604' || c.[ID] AS [OIDR], c.[Name] AS [Preview], p.[Code] AS [ParentCode], c.[Code] AS [OwnCode]
FROM [PersonalSTrainingDocumentTypes] c LEFT JOIN [PersonalSTrainingDocumentTypes] p ON p.[ID] = c.[ParentID] WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
