-- Stand-in procedure (BCSqlServer): field descriptions of an object for BCGrid (Name, Caption, Visible, SortOrder,
-- StandardFlag, GroupFlag, GroupCaption, RelatedOID, RelatedTable, DateWithTime, Length).
-- params: @OID
SELECT [Name], [Caption], [Visible], [SortOrder], [StandardFlag], [GroupFlag], [GroupCaption], [RelatedOID], [RelatedTable],
  [DateWithTime], [Length]
FROM [BC_ObjectStructure] WHERE [OID] = @OID ORDER BY [SortOrder];
