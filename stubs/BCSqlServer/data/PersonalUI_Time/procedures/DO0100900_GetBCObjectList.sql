-- Stand-in procedure (BCSqlServer): the work-time norms tree (O0100900): variants, or the years of a variant (newest first).
-- params: @OIDR
SELECT n.[ID], 'O0100900' || n.[ID] AS [OIDR], CASE WHEN n.[GroupFlag] = 1 THEN n.[Name] ELSE CAST(n.[NormYear] AS TEXT) END AS [Preview],
  n.[GroupFlag], n.[OType], n.[ParentID], n.[Name], n.[NormYear], n.[MainGroupFlag]
FROM [PersonalWorkTimeNorms] n
WHERE CASE WHEN length(@OIDR) > 8 THEN n.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER) ELSE ifnull(n.[ParentID], 0) = 0 END
ORDER BY n.[GroupFlag] DESC, n.[Name], n.[NormYear] DESC;
