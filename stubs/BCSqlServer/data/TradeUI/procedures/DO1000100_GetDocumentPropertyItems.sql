-- Stand-in procedure (BCSqlServer): a document's property values (depended source "DocumentPropertyItems", ucDocumentProperties,
-- print tags) with the property's name, fixed value, type code (PropertyName too) and footer flag. No SortOrder column:
-- ucDocumentProperties adds it to a new document's rows itself.
-- params: @OIDR
SELECT i.*, p.[Name] AS [DocumentPropertyName], p.[FixedValue] AS [DocumentPropertyFixedValue],
  t.[Code] AS [DocumentPropertyTypeCode], t.[Code] AS [PropertyName], p.[Footer]
FROM [DocumentPropertyItems] i JOIN [Documents] d ON d.[GUID] = i.[DocumentGUID]
  LEFT JOIN [DocumentProperties] p ON p.[ID] = i.[DocumentPropertyID] LEFT JOIN [DocumentPropertyTypes] t ON t.[ID] = p.[DocumentPropertyTypeID]
WHERE d.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY i.[ID];
