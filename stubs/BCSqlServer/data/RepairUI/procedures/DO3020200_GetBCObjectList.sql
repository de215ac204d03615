-- Stand-in procedure (BCSqlServer): the repair references catalogue (O3020200): its one list, the repair statuses
-- (O3020201). RepairReferenceUIO sends the catalogue's OID.
-- params: @OIDR, @Find
SELECT 0 AS [ID], 'O3020201' AS [OIDR], 'Remonto būsenos' AS [Preview], 'R' AS [OType];
