-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for currencies (O0002200).
-- params: @OIDR
SELECT c.*, 'O0002200' || c.[ID] AS [OIDR], c.[Code] AS [Preview] FROM [Currencies] c WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
