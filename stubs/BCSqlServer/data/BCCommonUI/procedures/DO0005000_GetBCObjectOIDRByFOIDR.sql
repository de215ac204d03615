-- Stand-in procedure (BCSqlServer): the latest document made for an object (ExportUIO.ShowExistingDocument reads OIDR).
-- params: @FOIDR
SELECT 'O0005000' || e.[ID] AS [OIDR] FROM [ExportDocuments] e WHERE e.[FOIDR] = @FOIDR AND e.[GroupFlag] = 0 ORDER BY e.[ID] DESC LIMIT 1;
