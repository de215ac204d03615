-- Stand-in procedure (BCSqlServer): registers a saved document group as a security component (CDocumentGroupLock<ID>,
-- named as the group, under the documents catalogue's component when there is one) in the components the permissions
-- tree lists (BC_Components, O0000900); BCSecurity.SetPermission then saves the permissions on it.
-- params: @OIDR
UPDATE [BC_Components] SET [Name] = (SELECT g.[Name] FROM [DocumentGroups] g WHERE g.[ID] = CAST(substr(@OIDR, 9) AS INTEGER))
WHERE [ComponentID] = 'CDocumentGroupLock' || CAST(substr(@OIDR, 9) AS INTEGER);
INSERT INTO [BC_Components] ([ParentID], [ComponentID], [Name], [Type])
SELECT ifnull((SELECT c.[ID] FROM [BC_Components] c WHERE c.[ComponentID] = 'CDocumentGroupLock'), 0), 'CDocumentGroupLock' || g.[ID], g.[Name], 1
FROM [DocumentGroups] g WHERE g.[ID] = CAST(substr(@OIDR, 9) AS INTEGER)
  AND NOT EXISTS (SELECT 1 FROM [BC_Components] c WHERE c.[ComponentID] = 'CDocumentGroupLock' || g.[ID]);
