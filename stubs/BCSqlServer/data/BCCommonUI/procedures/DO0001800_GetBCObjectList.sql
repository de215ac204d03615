-- Stand-in procedure (BCSqlServer): the settings nodes under the Administration node (AdministrationUIO: OIDR is the
-- settings object's OID, OType for the icon).
-- params: @OIDR
SELECT 1 AS [ID], 'O0001801' AS [OIDR], 'Sistemos nustatymai' AS [Preview], 'Settings' AS [OType]
UNION ALL SELECT 2, 'O0001802', 'Prekių nustatymai', 'Settings'
UNION ALL SELECT 3, 'O0001803', 'Prekybos nustatymai', 'Settings';
