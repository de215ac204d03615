-- Stand-in procedure (BCSqlServer): the document properties catalogue (O1000500, DocumentGroupPropertyUIO): at the top ('')
-- the property types (OIDR the bare OID: they take only "new"; ID = the type of the new property, Settings its ID); under
-- a type (@OIDR, @Settings = the type's ID) its properties (OType '': the O1000500 icon).
-- params: @OIDR, @Settings
SELECT t.[ID], 'O1000500' AS [OIDR], t.[Name] AS [Preview], 1 AS [GroupFlag], 'Group' AS [OType], CAST(t.[ID] AS TEXT) AS [Settings]
FROM [DocumentPropertyTypes] t WHERE ifnull(@Settings, '') = ''
UNION ALL
SELECT p.[ID], 'O1000500' || p.[ID], p.[Name], 0, '', CAST(p.[DocumentPropertyTypeID] AS TEXT)
FROM [DocumentProperties] p WHERE ifnull(@Settings, '') <> '' AND p.[DocumentPropertyTypeID] = CAST(@Settings AS INTEGER) AND length(@OIDR) <= 8
ORDER BY 4 DESC, 1;
