-- Stand-in procedure (BCSqlServer): the CRM contacts catalogue (O3000100). ContactUIO sends the clicked row's OIDR, OType, Settings and the
-- preview (user, period, only mine, completed, non-completed, rejected, non-rejected; 'True'/'False'); find adds the text and Settings.
-- Dates come as yyyyMMdd. Root: the projects (OType Project, Settings = project ID; OIDR O3000100P<ID>, so the side view hands a
-- project node's menu, 'Naujas kontaktas', to ContactUIO); a project: its contacts in the period.
-- params: @OIDR, @OType, @Settings, @UserOIDR, @DateFrom, @DateTo, @ByUser, @Completed, @NonCompleted, @Rejected, @NonRejected, @Find, @FindSettings
SELECT p.[ID], 'O3000100P' || p.[ID] AS [OIDR], p.[Name] AS [Preview], 1 AS [GroupFlag], 'Project' AS [OType], p.[ID] AS [Settings], p.[ID] AS [ProjectID]
FROM [CRMProjects] p WHERE ifnull(@OType, '') = '' AND @Find IS NULL
UNION ALL
SELECT c.[ID], 'O3000100' || c.[ID], c.[Number] || ' ' || ifnull(f.[Name], '') || ' ' || ifnull(c.[Information], ''), 0,
  CASE WHEN c.[Rejected] = 1 THEN 'Contact_Rejected' ELSE 'Contact' END, c.[ProjectID], c.[ProjectID]
FROM [CRMContacts] c LEFT JOIN [Firms] f ON f.[ID] = c.[FirmID] LEFT JOIN [Users] u ON 'O0001401' || u.[ID] = @UserOIDR
WHERE CASE WHEN @Find IS NOT NULL THEN c.[Information] LIKE '%' || @Find || '%' OR f.[Name] LIKE '%' || @Find || '%'
  ELSE @OType = 'Project' AND c.[ProjectID] = CAST(@Settings AS INTEGER) AND replace(substr(c.[Date], 1, 10), '-', '') BETWEEN substr(@DateFrom, 1, 8) AND substr(@DateTo, 1, 8)
    AND (@ByUser <> 'True' OR c.[ManagerID] = u.[ID])
    AND (@Completed = 'True' OR ifnull(c.[Completed], 0) = 0) AND (@NonCompleted = 'True' OR c.[Completed] = 1)
    AND (@Rejected = 'True' OR ifnull(c.[Rejected], 0) = 0) AND (@NonRejected = 'True' OR c.[Rejected] = 1) END
ORDER BY 4 DESC, 3;
