-- Stand-in procedure (BCSqlServer): a CRM contact (O3000100) by its OIDR ('' for a new one), for BCObjectUIO.Read.
-- params: @OIDR
SELECT c.*, 'O3000100' || c.[ID] AS [OIDR], c.[Number] || ' ' || ifnull(c.[Information], '') AS [Preview]
FROM [CRMContacts] c WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
