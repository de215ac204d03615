-- Stand-in procedure (BCSqlServer): an attached file's content (frmClientAttachment, show attachment): the content row of the
-- file @ID (its columns empty when none is stored). ID 0 is an empty content row for the newest file row: frmClientAttachment
-- saves the file row, asks for ID 0 in the same transaction, fills DocumentImage and saves the row to RenterClientAttachmentImages.
-- params: @ID
SELECT i.[ID], CASE WHEN @ID = 0 THEN (SELECT max(a.[ID]) FROM [RenterClientAttachments] a) ELSE i.[RenterClientAttachmentID] END
    AS [RenterClientAttachmentID], i.[DocumentImage]
FROM (SELECT 1) LEFT JOIN [RenterClientAttachmentImages] i ON i.[RenterClientAttachmentID] = @ID;
