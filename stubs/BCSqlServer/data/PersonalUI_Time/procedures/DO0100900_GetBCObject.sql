-- Stand-in procedure (BCSqlServer): a work-time norm variant or year (O0100900, PersonalWorkTimeNormsUIO), or '' for a new one.
-- params: @OIDR
SELECT n.*, 'O0100900' || n.[ID] AS [OIDR], CASE WHEN n.[GroupFlag] = 1 THEN n.[Name] ELSE CAST(n.[NormYear] AS TEXT) END AS [Preview]
FROM [PersonalWorkTimeNorms] n WHERE n.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
