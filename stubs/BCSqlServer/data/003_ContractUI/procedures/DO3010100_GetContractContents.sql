-- Stand-in procedure (BCSqlServer): a contract's texts (TextDocuments, a depended source of ContractUIO.Read), without their content.
-- params: @OIDR
SELECT s.[ID], s.[ContractGUID], s.[Name], s.[CreateDate], s.[Creator], s.[UpdateDate], s.[Editor], s.[TemplateID]
FROM [TextDocuments] s JOIN [Contracts] c ON c.[GUID] = s.[ContractGUID] WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY s.[ID];
