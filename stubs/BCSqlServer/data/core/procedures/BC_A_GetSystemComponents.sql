-- Stand-in procedure (BCSqlServer): licensed components for the registration view (SystemAuthorization.FillComponents),
-- grouped by SystemID; RunsCount 0 would mean registered; SystemCode matches a code to its part (online registration).
SELECT [SystemID], [SystemName], [SystemComponentName], [RunsCount], [Type], [SystemCode] FROM [BC_SystemComponents]
ORDER BY [SystemID], [SystemCode];
