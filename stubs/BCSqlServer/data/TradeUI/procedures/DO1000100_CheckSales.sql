-- Stand-in procedure (BCSqlServer): the sale lines that take goods from a purchase line (Sales.PurchaseID; GoodPurchaseView/
-- GoodReturnSaleView.IsGoodSaled: any row locks the saved line), with their document.
-- params: @ID
SELECT s.[ID], 'O1000100' || d.[ID] AS [OIDR], s.[Amount]
FROM [Sales] s JOIN [Documents] d ON d.[GUID] = s.[DocumentGUID]
WHERE s.[PurchaseID] = @ID AND d.[DocumentTypeCode] = 'SALE';
