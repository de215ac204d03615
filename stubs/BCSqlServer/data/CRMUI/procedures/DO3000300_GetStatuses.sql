-- Stand-in procedure (BCSqlServer): the states of a task type (table CRMContactStatusTypes) with their standard state's name.
-- params: @OIDR, @CultureName
SELECT s.*, 'O3000500' || s.[ID] AS [OIDR], st.[Name] AS [StandardName], st.[Code] AS [StandardCode]
FROM [CRMContactStatusTypes] s LEFT JOIN [CRMStandardStatusTypes] st ON st.[ID] = s.[StandardStatusTypeID]
WHERE s.[TaskTypeID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY s.[Code];
