-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for BR operations (O0201500).
-- params: @OIDR
SELECT o.*, 'O0201500' || o.[ID] AS [OIDR], trim(ifnull(o.[Number], '') || ' ' || ifnull(o.[Comment], '')) AS [Preview]
FROM [BROper] o WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
