-- Stand-in procedure (BCSqlServer): holidays extended past their orders (none are kept here): the document columns only.
-- params: @DepartmentID, @DateFrom, @DateTo
SELECT 'O0100700' AS [FOID], '' AS [FOIDR], 0 AS [UserID], NULL AS [DateFrom], NULL AS [DateTo], 0 AS [PersonalContractID],
  0 AS [TimeCodeID], '' AS [OrderCode] WHERE 0;
