-- Stand-in procedure (BCSqlServer): the contract types tree (O3010201); ContractReferenceUIO sends 'O3010201' (root) or a group's OIDR.
-- params: @Parent
SELECT t.[ID], 'O3010201' || t.[ID] AS [OIDR], t.[Name] AS [Preview], t.[GroupFlag], t.[OType], t.[ANMask]
FROM [ContractTypes] t WHERE t.[ParentID] = CASE WHEN length(@Parent) > 8 THEN CAST(substr(@Parent, 9) AS INTEGER) ELSE 0 END
ORDER BY t.[GroupFlag] DESC, t.[Name];
