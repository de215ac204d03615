-- Stand-in procedure (BCSqlServer): the BR operations tree (BROperUIO.GetBCObjectListParemeters): under a group
-- (@OIDR 'O0201400'+ID, '' for the top) its subgroups, then its operations dated from @DateFrom to @DateTo (yyyyMMdd).
-- Operation rows carry the group's Settings (rights key), OType (form) and BROperGroupID.
-- params: @OIDR, @UserName, @DateFrom, @DateTo
SELECT g.[ID], 'O0201400' || g.[ID] AS [OIDR], g.[Name] AS [Preview], g.[GroupFlag], g.[ParentID], g.[OType], g.[Settings],
  g.[FormOID], NULL AS [FOIDR], NULL AS [BROperGroupID], g.[Serija], g.[ANMask], g.[DefaultTemplateID], g.[BRTemplateID],
  g.[DocumentExportTemplatesGroupOIDR], g.[DocumentExportTemplateOIDR], g.[DocumentExportGroupOIDR], NULL AS [DateD]
FROM [BROperGroups] g
WHERE ifnull(g.[ParentID], 0) = CASE WHEN length(@OIDR) > 8 THEN CAST(substr(@OIDR, 9) AS INTEGER) ELSE 0 END
UNION ALL
SELECT o.[ID], 'O0201500' || o.[ID], trim(ifnull(o.[Number], '') || ' ' || ifnull(o.[Comment], '')), 0, o.[BROperGroupID],
  substr(ifnull(o.[FOIDR], 'O0201500'), 1, 8), g.[Settings], g.[FormOID], o.[FOIDR], o.[BROperGroupID], o.[Serija], NULL, NULL, NULL,
  NULL, NULL, NULL, o.[DateD]
FROM [BROper] o JOIN [BROperGroups] g ON g.[ID] = o.[BROperGroupID]
WHERE length(@OIDR) > 8 AND o.[BROperGroupID] = CAST(substr(@OIDR, 9) AS INTEGER)
  AND substr(o.[DateD], 1, 10) BETWEEN substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2)
                                   AND substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2)
ORDER BY 4 DESC, 3;
