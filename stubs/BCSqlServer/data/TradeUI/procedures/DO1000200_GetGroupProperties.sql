-- Stand-in procedure (BCSqlServer): the document properties of a group (DocumentsUIO.DocumentGroupProperty, new documents'
-- property rows): PropertyName is the property type's code (INFO, PAYCASH, ...).
-- params: @OIDR
SELECT gp.[ID], gp.[DocumentGroupID], p.[ID] AS [DocumentPropertyID], p.[Name] AS [DocumentPropertyName],
  p.[FixedValue] AS [DocumentPropertyFixedValue], t.[Code] AS [DocumentPropertyTypeCode], t.[Name] AS [DocumentPropertyTypeName],
  t.[Code] AS [PropertyName], p.[Footer], p.[SortOrder], p.[FixedValue] AS [Info]
FROM [DocumentGroupProperties] gp JOIN [DocumentProperties] p ON p.[ID] = gp.[DocumentPropertyID]
  JOIN [DocumentPropertyTypes] t ON t.[ID] = p.[DocumentPropertyTypeID]
WHERE gp.[DocumentGroupID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY p.[SortOrder];
