-- Stand-in procedure (BCSqlServer): what is left of a purchase line (GoodPurchaseView/GoodReturnSaleView of a saved stock line):
-- its amount less the sale lines that took goods from it (Sales.PurchaseID), as GetActivePurchases counts them.
-- params: @ID
SELECT p.[Amount] - ifnull((SELECT sum(s.[Amount]) FROM [Sales] s JOIN [Documents] sd ON sd.[GUID] = s.[DocumentGUID]
                            WHERE s.[PurchaseID] = p.[ID] AND sd.[DocumentTypeCode] = 'SALE'), 0) AS [Rest]
FROM [Purchases] p WHERE p.[ID] = @ID;
