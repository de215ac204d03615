-- Stand-in procedure (BCSqlServer): registers a saved CRM project as a security component (O3000204<ID>, named as the project, under
-- the CRM contacts' component when there is one) in the components the permissions tree lists (BC_Components, O0000900); frmReference
-- then grants the saving user its permissions on it (BCSecurity.SetPermission).
-- params: @OIDR
UPDATE [BC_Components] SET [Name] = (SELECT p.[Name] FROM [CRMProjects] p WHERE 'O3000204' || p.[ID] = @OIDR) WHERE [ComponentID] = @OIDR;
INSERT INTO [BC_Components] ([ParentID], [ComponentID], [Name], [Type])
SELECT ifnull((SELECT c.[ID] FROM [BC_Components] c WHERE c.[ComponentID] = 'CCRMContacts'), 0), @OIDR, p.[Name], 1
FROM [CRMProjects] p WHERE 'O3000204' || p.[ID] = @OIDR AND NOT EXISTS (SELECT 1 FROM [BC_Components] c WHERE c.[ComponentID] = @OIDR);
