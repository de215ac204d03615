-- Stand-in procedure (BCSqlServer): resource movement up to a date (frmBuildingObjects "Judėjimas"): per purchased stock line
-- of a warehouse (the building object) what was received, what sales used of it, the rest and their sums, with the purchase
-- document (DocumentOIDR, "show purchase"); 0 for the object or good means all. Nothing is written off here.
-- params: @Date, @BuildingObjectID, @GoodID
SELECT r.*, r.[Received] - r.[Used] AS [Rest], 0 AS [WriteOff], round((r.[Received] - r.[Used]) * r.[Price], 2) AS [RestSum],
  round(r.[Received] * r.[Price], 2) AS [PurchaseSum], round(r.[Used] * r.[Price], 2) AS [TransferSum], 0 AS [WriteOffSum]
FROM (SELECT l.[Name] AS [BRDestination], g.[Name] AS [Good], d.[Date], p.[MeasureCode] AS [BaseMeasure], p.[Price],
    g.[AmountPrecision], p.[GoodID], 'O1000100' || d.[ID] AS [DocumentOIDR], p.[Amount] AS [Received],
    (SELECT ifnull(sum(s.[Amount]), 0) FROM [Sales] s JOIN [Documents] sd ON sd.[GUID] = s.[DocumentGUID]
      WHERE s.[PurchaseID] = p.[ID] AND sd.[Date] <= @Date) AS [Used]
  FROM [Purchases] p JOIN [Documents] d ON d.[GUID] = p.[DocumentGUID] JOIN [Goods] g ON g.[ID] = p.[GoodID]
    JOIN [Locations] l ON l.[ID] = p.[LocationID]
  WHERE d.[DocumentTypeCode] = 'PURCHASE' AND p.[AmountFlag] = 1 AND d.[Date] <= @Date
    AND (@BuildingObjectID = 0 OR p.[LocationID] = @BuildingObjectID) AND (@GoodID = 0 OR p.[GoodID] = @GoodID)) r
ORDER BY r.[BRDestination], r.[Date], r.[Good];
