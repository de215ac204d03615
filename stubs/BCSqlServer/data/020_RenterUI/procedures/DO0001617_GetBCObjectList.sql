-- Stand-in procedure (BCSqlServer): the municipalities list (reference O0001617).
-- params: @OIDR, @Find
SELECT m.[ID], 'O0001617' || m.[ID] AS [OIDR], m.[Name] AS [Preview], m.[GroupFlag], m.[ParentID], 'T' AS [OType]
FROM [Municipalities] m WHERE ifnull(@Find, '') = '' OR m.[Name] LIKE '%' || @Find || '%' ORDER BY m.[Name];
