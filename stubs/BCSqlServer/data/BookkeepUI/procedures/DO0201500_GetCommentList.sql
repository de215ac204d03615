-- Stand-in procedure (BCSqlServer): the comments offered for an object (frmComments: ID, Name). A text with ID 0 is
-- added, with an ID it renames that comment.
-- params: @OID, @CommentID, @CommentText
INSERT INTO [BRComments] ([OID], [Name]) SELECT @OID, @CommentText WHERE ifnull(@CommentID, 0) = 0 AND ifnull(@CommentText, '') <> '';
UPDATE [BRComments] SET [Name] = @CommentText WHERE [ID] = @CommentID AND ifnull(@CommentText, '') <> '';
SELECT [ID], [Name] FROM [BRComments] WHERE [OID] = @OID ORDER BY [Name];
