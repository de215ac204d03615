-- Stand-in procedure (BCSqlServer): the repair statuses (O3020201) under the references catalogue. RepairReferenceUIO
-- sends the list's OID, or a status group's OIDR.
-- params: @OIDR, @Find
SELECT s.[ID], 'O3020201' || s.[ID] AS [OIDR], s.[Name] AS [Preview], s.[GroupFlag], s.[ParentID], 'T' AS [OType]
FROM [RepairStatuses] s
WHERE CASE WHEN length(@OIDR) > 8 THEN s.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER) ELSE ifnull(s.[ParentID], 0) = 0 END
ORDER BY s.[GroupFlag] DESC, s.[SortField], s.[Name];
