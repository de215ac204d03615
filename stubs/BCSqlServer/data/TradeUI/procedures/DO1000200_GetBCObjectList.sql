-- Stand-in procedure (BCSqlServer): the documents catalogue tree (O1000200, DocumentGroupsUIO.GetParameters).
-- @OIDR: '' at the top (groups with ParentID 0), a common group's OIDR (its groups) or a document group's OIDR: with
-- @ViewMode Date/Firm/User its view nodes (one per document date, addressee or manager in @DateFrom..@DateTo, yyyyMMdd),
-- else its documents; a view node passes its group OIDR and its key as @OIDR, @Key. BCFind sends '', N'text', user:
-- the documents whose number or text contains it. Documents carry Settings = their group's ID (the group lock) and
-- RestoringSign (the icon of returns). @Completed/@NotCompleted (offers/orders) are not kept here: every document shows.
-- params: @OIDR, @Key, @UserName, @ViewMode, @DateFrom, @DateTo, @Settings, @Completed, @NotCompleted
WITH p AS (SELECT CASE WHEN length(ifnull(@OIDR, '')) > 8 THEN CAST(substr(@OIDR, 9) AS INTEGER) ELSE 0 END AS gid,
  substr(ifnull(@DateFrom, '19000101'), 1, 4) || '-' || substr(ifnull(@DateFrom, '19000101'), 5, 2) || '-' || substr(ifnull(@DateFrom, '19000101'), 7, 2) AS dfrom,
  substr(ifnull(@DateTo, '99991231'), 1, 4) || '-' || substr(ifnull(@DateTo, '99991231'), 5, 2) || '-' || substr(ifnull(@DateTo, '99991231'), 7, 2) || ' 23:59:59' AS dto),
grp AS (SELECT g.* FROM [DocumentGroups] g, p WHERE g.[ID] = p.gid),
docs AS (SELECT d.*, 'O1000100' || d.[ID] AS [OIDR], trim(ifnull(d.[Serija], '') || ' ' || ifnull(d.[Number], '')) AS [Preview],
    0 AS [GroupFlag], CAST(d.[DocumentGroupID] AS TEXT) AS [Settings], f.[Name] AS [FirmName],
    ifnull(u.[Name] || ' ' || u.[LastName], '') AS [ManagerName]
  FROM [Documents] d LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = d.[AddresseeOIDR] LEFT JOIN [Users] u ON u.[ID] = d.[ManagerID])
SELECT g.[ID], 'O1000200' || g.[ID] AS [OIDR], g.[Name] AS [Preview], g.[GroupFlag], g.[OType], CAST(g.[ID] AS TEXT) AS [Settings],
  NULL AS [RestoringSign]
FROM [DocumentGroups] g, p
WHERE ifnull(@Key, '') = '' AND g.[ParentID] = p.gid AND (p.gid = 0 OR EXISTS (SELECT 1 FROM grp WHERE grp.[GroupFlag] = 1))
UNION ALL
SELECT DISTINCT grp.[ID], '''O1000200' || grp.[ID] || ''',''' || k.[Key] || '''', k.[Preview], 1,
  'GroupViewMode_' || @ViewMode, k.[Key], NULL
FROM grp, p, (SELECT CASE @ViewMode WHEN 'Date' THEN substr(d.[Date], 1, 10) WHEN 'Firm' THEN ifnull(d.[AddresseeOIDR], '')
                                    ELSE CAST(ifnull(d.[ManagerID], 0) AS TEXT) END AS [Key],
                     CASE @ViewMode WHEN 'Date' THEN substr(d.[Date], 1, 10) WHEN 'Firm' THEN ifnull(d.[FirmName], '')
                                    ELSE d.[ManagerName] END AS [Preview], d.[DocumentGroupID], d.[Date]
              FROM docs d) k
WHERE ifnull(@Key, '') = '' AND grp.[GroupFlag] = 0 AND @ViewMode IN ('Date', 'Firm', 'User') AND k.[DocumentGroupID] = grp.[ID]
  AND k.[Date] >= p.dfrom AND k.[Date] <= p.dto
UNION ALL
SELECT d.[ID], d.[OIDR], d.[Preview], d.[GroupFlag], d.[OType], d.[Settings], d.[RestoringSign]
FROM docs d, p
WHERE CASE WHEN length(ifnull(@OIDR, '')) = 0 THEN ifnull(@Key, '') <> ''
             AND (d.[Number] LIKE '%' || @Key || '%' OR d.[Info] LIKE '%' || @Key || '%')
           WHEN ifnull(@Key, '') <> '' THEN d.[DocumentGroupID] = p.gid AND CASE @ViewMode WHEN 'Date' THEN substr(d.[Date], 1, 10) = @Key
             WHEN 'Firm' THEN ifnull(d.[AddresseeOIDR], '') = @Key ELSE CAST(ifnull(d.[ManagerID], 0) AS TEXT) = @Key END
           ELSE d.[DocumentGroupID] = p.gid AND ifnull(@ViewMode, '') NOT IN ('Date', 'Firm', 'User')
             AND EXISTS (SELECT 1 FROM grp WHERE grp.[GroupFlag] = 0) END
ORDER BY 4 DESC, 3;
