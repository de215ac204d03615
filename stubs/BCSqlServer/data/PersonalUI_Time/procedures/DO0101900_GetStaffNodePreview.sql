-- Stand-in procedure (BCSqlServer): the staff structure on a day (all, or a node with everything under it) for the position list
-- and the organisation chart: path of IDs, salary, the employee assigned; TitleCount 1 for groups (positions are counted by the
-- client), PrintIndication 1.
-- params: @OIDR, @Date
WITH RECURSIVE p AS (SELECT CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) WHEN length(@Date) = 8 THEN substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END AS d), v AS (SELECT s.* FROM [PersonalStaff] s, p WHERE ifnull(substr(s.[DateFrom], 1, 10), p.d) <= p.d AND ifnull(substr(s.[DateTo], 1, 10), p.d) >= p.d
  AND NOT EXISTS (SELECT 1 FROM [PersonalStaffParentHistory] h WHERE h.[PersonalStaffGUID] = s.[GUID]
    AND (substr(h.[DateTo], 1, 10) < p.d OR substr(h.[DateFrom], 1, 10) > p.d))),
t(ID, code) AS (SELECT [ID], CAST([ID] AS TEXT) FROM v WHERE CASE WHEN length(ifnull(@OIDR, '')) > 8 THEN [ID] = CAST(substr(@OIDR, 9) AS INTEGER)
  ELSE ifnull([ParentID], 0) = 0 END UNION ALL SELECT v.[ID], t.code || '*' || v.[ID] FROM v JOIN t ON v.[ParentID] = t.ID)
SELECT s.[ID], 'O0101900' || s.[ID] AS [OIDR], s.[Name] AS [Preview], s.[GroupFlag], s.[OType], s.[ParentID], s.[PersonalTitleID],
  s.[DepartmentID], s.[SalaryValue], t.code AS [NormalizedOwnCode], '' AS [SortOrder], u.[ID] AS [UserID],
  u.[Name] || ' ' || u.[LastName] AS [UserPreview], ct.[Name] AS [UserTitle],
  CASE WHEN s.[PersonalTitleID] IS NULL OR s.[GroupFlag] = 1 THEN 1 ELSE 0 END AS [TitleCount], 1 AS [PrintIndication]
FROM t JOIN [PersonalStaff] s ON s.[ID] = t.ID, p
LEFT JOIN [PersonalStaffUsers] su ON su.[PersonalStaffOriginalID] = s.[OriginalID] AND substr(su.[DateFrom], 1, 10) <= p.d
  AND ifnull(substr(su.[DateTo], 1, 10), p.d) >= p.d
LEFT JOIN [Users] u ON u.[ID] = su.[UserID] LEFT JOIN [PersonalContracts] c ON c.[ID] = su.[PersonalContractID]
LEFT JOIN [PersonalTitles] ct ON ct.[ID] = c.[TitleID];
