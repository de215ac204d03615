-- Stand-in procedure (BCSqlServer): the municipalities list (reference O0001617).
-- params: @OIDR, @Find
SELECT m.[ID], 'O0001617' || m.[ID] AS [OIDR], m.[Name] AS [Preview], m.[GroupFlag], m.[ParentID], 'T' AS [OType]
FROM [Municipalities] m WHERE CASE WHEN length(@OIDR) > 8 THEN m.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
  ELSE ifnull(@Find, '') = '' OR m.[Name] LIKE '%' || @Find || '%' END ORDER BY m.[Name];
