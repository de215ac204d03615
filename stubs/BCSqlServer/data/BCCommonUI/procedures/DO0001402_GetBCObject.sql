-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for persons (O0001402, table Persons).
-- params: @OIDR
SELECT t.*, 'O0001402' || t.[ID] AS [OIDR], trim(ifnull(t.[Name], '') || ' ' || ifnull(t.[LastName], '')) AS [Preview],
  CASE WHEN t.[GroupFlag] = 1 THEN 'Group' ELSE 'C' END AS [OType]
FROM [Persons] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
