-- Stand-in procedure (BCSqlServer): a contract's texts (a depended source "TextDocuments" of ContractUIO.Read, the content tab): the
-- documents (O0005000) made for the contract (FOIDR), without their content.
-- params: @OIDR
SELECT e.[ID], c.[GUID] AS [ContractGUID], 'O0005000' || e.[ID] AS [OIDR], e.[Name], e.[TYPE] AS [Type], e.[CreationDate] AS [CreateDate],
  e.[CreatedByUser] AS [Creator], e.[UpdateDate], e.[UpdatedByUser] AS [Editor]
FROM [ExportDocuments] e JOIN [Contracts] c ON 'O3010100' || c.[ID] = e.[FOIDR] WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) AND e.[GroupFlag] = 0 ORDER BY e.[ID];
