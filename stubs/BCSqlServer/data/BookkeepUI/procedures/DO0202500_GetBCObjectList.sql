-- Stand-in procedure (BCSqlServer): the debt adjustment tree: the groups ('' or the OID), a group's acts
-- ('O0202500'+ID), or with @Find the acts whose number or client contains it.
-- params: @OIDR, @Find, @Mode, @Settings
SELECT g.[ID], 'O0202500' || g.[ID] AS [OIDR], g.[Name] AS [Preview], 1 AS [GroupFlag], g.[ID] AS [BROperDebtAdjustmentGroupID],
  NULL AS [Date]
FROM [BROperDebtAdjustmentGroups] g WHERE ifnull(@Find, '') = '' AND length(ifnull(@OIDR, '')) <= 8
UNION ALL
SELECT a.[ID], 'O0202600' || a.[ID], trim(ifnull(a.[Serija], '') || ' ' || ifnull(a.[Number], '')) || ' ' || ifnull(f.[Name], ''), 0,
  a.[BROperDebtAdjustmentGroupID], a.[Date]
FROM [BROperDebtAdjustments] a LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = a.[ClientOIDR]
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN a.[Number] LIKE '%' || @Find || '%' OR f.[Name] LIKE '%' || @Find || '%'
           ELSE length(@OIDR) > 8 AND a.[BROperDebtAdjustmentGroupID] = CAST(substr(@OIDR, 9) AS INTEGER) END
ORDER BY 4 DESC, 6, 3;
