-- Stand-in procedure (BCSqlServer): the certificate references catalogue (O0601600): one row per reference (its OIDR is
-- its own OID; PersonalSReferenceUIO then lists its items through D{that OID}_GetBCObjectList). A reference is the group
-- of its top level, ID 0: "Naujas įrašas" on it puts the item there (ParentID 0).
-- params: @OIDR, @Find
SELECT 0 AS [ID], h.[OID] AS [OIDR], h.[OName] AS [Preview], 1 AS [GroupFlag], 'R' AS [OType], '' AS [Settings]
FROM [ObjectsHeaders] h WHERE h.[OID] BETWEEN 'O0601601' AND 'O0601699' ORDER BY h.[OID];
