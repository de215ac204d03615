-- Stand-in procedure (BCSqlServer): documents printed from the employee's card, contracts and orders. None are kept here.
-- params: @UserID
SELECT NULL AS [FOID], NULL AS [Name], NULL AS [CreateDate], NULL AS [CreatedByUser], NULL AS [UpdateDate], NULL AS [UpdatedByUser]
WHERE 0;
