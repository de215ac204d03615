-- Stand-in procedure (BCSqlServer): resource rests on a date (frmBuildingObjects "Likučiai"): each purchased stock line of a
-- warehouse (the building object) less what sales took from it by then; 0 for the object or good means all.
-- params: @Date, @BuildingObjectID, @GoodID
SELECT r.*, r.[Received] - r.[Used] AS [Rest], round((r.[Received] - r.[Used]) * r.[Price], 2) AS [TransferSum]
FROM (SELECT l.[Name] AS [BRDestination], g.[Name] AS [Good], p.[MeasureCode] AS [BaseMeasure], p.[Price], g.[AmountPrecision],
    p.[Amount] AS [Received], (SELECT ifnull(sum(s.[Amount]), 0) FROM [Sales] s JOIN [Documents] sd ON sd.[GUID] = s.[DocumentGUID]
      WHERE s.[PurchaseID] = p.[ID] AND sd.[Date] <= @Date) AS [Used]
  FROM [Purchases] p JOIN [Documents] d ON d.[GUID] = p.[DocumentGUID] JOIN [Goods] g ON g.[ID] = p.[GoodID]
    JOIN [Locations] l ON l.[ID] = p.[LocationID]
  WHERE d.[DocumentTypeCode] = 'PURCHASE' AND p.[AmountFlag] = 1 AND d.[Date] <= @Date
    AND (@BuildingObjectID = 0 OR p.[LocationID] = @BuildingObjectID) AND (@GoodID = 0 OR p.[GoodID] = @GoodID)) r
ORDER BY r.[BRDestination], r.[Good];
