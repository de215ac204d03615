-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObjectList, for templates and documents
-- (O0005000). ExportUIO sends '',N'<OID>Templ' for a catalogue's top: its two folders, templates ('O0005000T') and
-- documents ('O0005000D'); 'OIDR','<OID>Templ','TEMPL'|'DOC' below a folder or group; '',N'text',c1,c2 to find.
-- Rows: ID, OIDR, Preview, GroupFlag, ParentID, TYPE, Settings, BaseType (ExportUIO.GetMenu, GetIconKey).
-- params: @OIDR, @Settings, @BaseType, @Flag2
SELECT 0 AS [ID], 'O0005000T' AS [OIDR], 'Šablonai' AS [Preview], 1 AS [GroupFlag], 0 AS [ParentID], 'TEMPL' AS [TYPE],
  @Settings AS [Settings], 'TEMPL' AS [BaseType] WHERE ifnull(@OIDR, '') = '' AND @BaseType IS NULL
UNION ALL SELECT 0, 'O0005000D', 'Dokumentai', 1, 0, 'DOC', @Settings, 'DOC' WHERE ifnull(@OIDR, '') = '' AND @BaseType IS NULL
UNION ALL
SELECT e.[ID], 'O0005000' || e.[ID], e.[Name], e.[GroupFlag], e.[ParentID], e.[TYPE], @Settings, @BaseType FROM [ExportDocuments] e
WHERE CASE WHEN ifnull(@OIDR, '') = '' THEN @BaseType IS NOT NULL AND e.[GroupFlag] = 0 AND e.[Name] LIKE '%' || @Settings || '%'
           WHEN substr(@OIDR, 9, 1) IN ('T', 'D') THEN e.[ParentID] = 0 AND e.[FOID] = substr(@Settings, 1, 8) AND e.[TYPE] LIKE @BaseType || '%'
           ELSE e.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER) END;
