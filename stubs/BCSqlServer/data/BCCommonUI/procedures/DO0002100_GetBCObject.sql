-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for firm contact persons (O0002100, table FirmContacts).
-- params: @OIDR
SELECT t.*, 'O0002100' || t.[ID] AS [OIDR], t.[Name] || ' ' || t.[LastName] AS [Preview] FROM [FirmContacts] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
