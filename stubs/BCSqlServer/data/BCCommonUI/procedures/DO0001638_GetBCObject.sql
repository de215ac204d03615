-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference document types of titles (O0001638, table PersonalDocumentTypes).
-- params: @OIDR
SELECT t.*, 'O0001638' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [PersonalDocumentTypes] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
