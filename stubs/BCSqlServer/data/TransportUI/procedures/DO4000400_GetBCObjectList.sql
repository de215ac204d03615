-- Stand-in procedure (BCSqlServer): the vehicles catalogue (O4000400); TransportCarUIO sends the parent's ID and ''.
-- params: @ParentID, @Find
SELECT c.[ID], 'O4000400' || c.[ID] AS [OIDR], c.[Name] || ' ' || c.[Number] AS [Preview], c.[GroupFlag], c.[OType]
FROM [TransportCars] c
WHERE CASE WHEN @ParentID IS NULL OR @ParentID = '' THEN c.[ParentID] IS NULL ELSE c.[ParentID] = CAST(@ParentID AS INTEGER) END
ORDER BY c.[GroupFlag] DESC, c.[Name];
