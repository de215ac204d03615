-- Stand-in procedure (BCSqlServer): the projects a new contact can be started in (groups left out), by name, for the client centre's
-- "Pridėti" and "Nauja užduotis" menus (ContactCenterView) and a new contact card's project switch (ContactView); they read ID and Name.
-- The user's name is taken; every user gets every project, as the contacts tree lists them.
-- params: @UserName
SELECT p.[ID], p.[Name] FROM [CRMProjects] p WHERE ifnull(p.[GroupFlag], 0) = 0 ORDER BY p.[Name];
