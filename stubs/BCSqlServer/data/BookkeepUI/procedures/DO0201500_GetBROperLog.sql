-- Stand-in procedure (BCSqlServer): who created and last corrected an operation (frmProtocol: Date, User).
-- params: @OIDR
SELECT [CreationDate] AS [Date], [CreatedByUserName] AS [User] FROM [BROper] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER)
UNION ALL
SELECT [CorrectionDate], [ChangedByUserName] FROM [BROper] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER) AND [CorrectionDate] IS NOT NULL;
