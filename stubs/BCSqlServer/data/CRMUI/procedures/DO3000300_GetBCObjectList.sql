-- Stand-in procedure (BCSqlServer): the contact (task) types (O3000300). ContactTaskTypeUIO sends '','','' (root: the projects) or a
-- project row's OIDR, OType, Settings (its task types); ContactView's task menu sends the contacts' OID, Null and the contact's project
-- OIDR (the project's task types). The project rows are this object's own, without an ID column (ContactTaskTypeUIO's menu offers
-- them a new type of their ProjectID). Each type carries the count of its states (StatusesCount).
-- params: @OIDR, @OType, @Settings
IF ifnull(@OIDR, '') = ''
SELECT 'O3000300P' || p.[ID] AS [OIDR], p.[Name] AS [Preview], 1 AS [GroupFlag], 'Project' AS [OType], p.[ID] AS [Settings], p.[ID] AS [ProjectID]
FROM [CRMProjects] p ORDER BY 2
ELSE
SELECT t.[ID], 'O3000300' || t.[ID] AS [OIDR], t.[Name] AS [Preview], t.[GroupFlag], t.[OType], t.[ProjectID] AS [Settings], t.[ProjectID],
  (SELECT count(*) FROM [CRMContactStatusTypes] s WHERE s.[TaskTypeID] = t.[ID]) AS [StatusesCount]
FROM [CRMContactTypes] t WHERE (@OType = 'Project' AND t.[ProjectID] = CAST(@Settings AS INTEGER))
  OR (@OIDR = 'O3000100' AND 'O3000204' || t.[ProjectID] = @Settings)
ORDER BY 4 DESC, 3;
