-- Stand-in procedure (BCSqlServer): the CRM references catalogue (O3000200, CRM › Žinynai): its kinds of references (their object
-- headers; OIDR = the kind's OID, OType for CRMReferenceUIO.GetMenu; the fixed standard states are ReadOnly), or with @Find the kinds
-- whose name contains it.
-- params: @OIDR, @Find
SELECT CAST(substr(h.[OID], 7) AS INTEGER) AS [ID], h.[OID] AS [OIDR], h.[OName] AS [Preview], 'Reference' AS [OType],
  CASE WHEN h.[OID] = 'O3000205' THEN 'ReadOnly' ELSE '' END AS [Settings]
FROM [ObjectsHeaders] h WHERE h.[OID] IN ('O3000201', 'O3000203', 'O3000204', 'O3000205', 'O3000206')
  AND (ifnull(@Find, '') = '' OR h.[OName] LIKE '%' || @Find || '%') ORDER BY 1;
