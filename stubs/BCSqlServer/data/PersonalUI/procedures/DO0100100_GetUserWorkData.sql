-- Stand-in procedure (BCSqlServer): the employee's salary norms (work data) of a contract (@ContractID 0: of every contract)
-- still open on @Date (an empty end date is open, as the orders save it), newest first, with the order that gave each.
-- @Date is the client's short date (MM/dd/yyyy, yyyy.MM.dd or yyyy-MM-dd).
-- params: @UserID, @ContractID, @Date
SELECT n.*, o.[ID] AS [OrderID], o.[DateFrom] AS [OrderDateFrom]
FROM [SalaryPersonalNorms] n LEFT JOIN [PersonalOrderMembers] m ON m.[GUID] = n.[PersonalOrderGUID]
  LEFT JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID]
WHERE n.[PersonalID] = @UserID AND (@ContractID = 0 OR n.[PersonalContractID] = @ContractID)
  AND ifnull(substr(n.[DateTo], 1, 10), '9999-12-31') >= CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END
ORDER BY n.[DateFrom] DESC;
