-- Stand-in procedure (BCSqlServer): the References catalogue (O0001600): its kinds of references (rows without GroupFlag,
-- OIDR = the kind's OID, OType for ReferenceUIO.GetMenu, Settings), or with @Find the kinds whose name contains it.
-- params: @OIDR, @Find
SELECT k.[SortOrder] AS [ID], k.[OID] AS [OIDR], k.[Name] AS [Preview], 'Reference' AS [OType], k.[Settings]
FROM [BC_ReferenceKinds] k WHERE ifnull(@Find, '') = '' OR k.[Name] LIKE '%' || @Find || '%' ORDER BY k.[SortOrder];
