-- Stand-in procedure (BCSqlServer): the next number of a document group (DocumentsUIO.GetAutoNumber): one above the highest
-- AutoNumber of the group's documents, at least the group's ANMinimal.
-- params: @DocumentGroupID, @DocumentTypeID, @Reserved, @Date, @UserID
SELECT max(ifnull((SELECT max([AutoNumber]) FROM [Documents] WHERE [DocumentGroupID] = @DocumentGroupID), 0) + 1,
  ifnull((SELECT [ANMinimal] FROM [DocumentGroups] WHERE [ID] = @DocumentGroupID), 0)) AS [AutoNumber];
