-- Stand-in procedure (BCSqlServer): a municipality (reference O0001617) by its OIDR ('' or the OID: a new one); a tax
-- type's municipality.
-- params: @OIDR
SELECT m.*, 'O0001617' || m.[ID] AS [OIDR], m.[Name] AS [Preview] FROM [Municipalities] m WHERE m.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
