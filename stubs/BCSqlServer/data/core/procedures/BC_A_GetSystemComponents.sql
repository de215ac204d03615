-- Stand-in procedure (BCSqlServer): licensed components for the registration view (SystemAuthorization.FillComponents),
-- grouped by SystemID; RunsCount 0 would mean registered.
SELECT [SystemID], [SystemName], [SystemComponentName], [RunsCount], [Type] FROM [BC_SystemComponents] ORDER BY [SystemID];
