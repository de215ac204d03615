-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference personal titles (O0001623, table PersonalTitles).
-- params: @OIDR
SELECT t.*, 'O0001623' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [PersonalTitles] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
