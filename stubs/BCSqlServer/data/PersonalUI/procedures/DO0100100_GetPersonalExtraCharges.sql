-- Stand-in procedure (BCSqlServer): the employee's extra charges (SalaryUI's SalaryPersonalExtraCharges, tied to the user's
-- GUID) as the card's salary settings list shows them.
-- params: @UserID
SELECT e.[GUID], e.[DateFrom], e.[DateTo], NULL AS [Suma], NULL AS [Percent], e.[ExtraPayValue] AS [Factor], NULL AS [SCodeName],
  NULL AS [Comment], NULL AS [DepartmentName], NULL AS [DestinationName]
FROM [SalaryPersonalExtraCharges] e JOIN [Users] u ON u.[GUID] = e.[PersonalExtraChargesGUID]
WHERE u.[ID] = @UserID ORDER BY e.[DateFrom];
