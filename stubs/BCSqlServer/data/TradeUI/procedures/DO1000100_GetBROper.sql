-- Stand-in procedure (BCSqlServer): the BR operation of a document by the document's BROperGUID (DocumentsUIO.BROper;
-- the GUID comes in braces).
-- params: @BROperGUID
SELECT 'O0201500' || o.[ID] AS [OIDR], o.[ID], o.[Number] FROM [BROper] o WHERE o.[GUID] = upper(trim(@BROperGUID, '{}'));
