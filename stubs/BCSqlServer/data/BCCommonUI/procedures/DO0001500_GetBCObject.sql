-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for security users (O0001500); for a
-- new one ('') a row of defaults (a role: ParentID 0), which frmSecurity reads.
-- params: @OIDR
SELECT s.*, 'O0001500' || s.[ID] AS [OIDR], s.[Name] AS [Preview] FROM [SecUsers] s WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER)
UNION ALL SELECT NULL, 0, NULL, NULL, '', '' WHERE ifnull(@OIDR, '') = '';
