-- Stand-in procedure (BCSqlServer): documents printed from templates (ExportDocuments, O0005000) for the employee: from the
-- card (FOID O0100100, FOIDR the card's user O0001401 + ID), the employee's contracts (O0101200) and the orders naming the
-- employee (O0100700); FOIDR is the object a document was made for.
-- params: @UserID
SELECT x.[FOID], x.[Name], x.[CreationDate] AS [CreateDate], x.[CreatedByUser], x.[UpdateDate], x.[UpdatedByUser]
FROM [ExportDocuments] x
WHERE x.[GroupFlag] = 0 AND x.[TYPE] LIKE 'DOC%' AND CASE x.[FOID]
  WHEN 'O0100100' THEN substr(x.[FOIDR], 9) = CAST(@UserID AS TEXT)
  WHEN 'O0101200' THEN x.[FOIDR] IN (SELECT 'O0101200' || c.[ID] FROM [PersonalContracts] c WHERE c.[UserID] = @UserID)
  WHEN 'O0100700' THEN x.[FOIDR] IN (SELECT 'O0100700' || o.[ID] FROM [PersonalOrders] o
    JOIN [PersonalOrderMembers] m ON m.[OrderGUID] = o.[GUID] WHERE m.[UserID] = @UserID)
  ELSE 0 END
ORDER BY x.[CreationDate] DESC;
