-- Stand-in procedure (BCSqlServer): a client's attached files without their content (saved back to RenterClientAttachments).
-- params: @OIDR
SELECT [ID], [RenterClientID], [Name], [Note], [FileName] FROM [RenterClientAttachments]
WHERE [RenterClientID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY [Name];
