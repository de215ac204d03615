-- Stand-in procedure (BCSqlServer): the form types an operation group can have (frmBRGroup: Name, OID).
-- params:
SELECT 'Finansinė operacija' AS [Name], 'O0201500' AS [OID] UNION ALL SELECT 'Komandiruotės', 'O0202000';
