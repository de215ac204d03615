-- Stand-in procedure (BCSqlServer): a good's stock in a warehouse on a date (DocumentSaleUIO.CheckGoodForRest): bought up
-- to the date less sold. @Reserved (ids of source lines) and @IgnoreReservation are not kept here: nothing is reserved.
-- params: @GoodOIDR, @LocationOIDR, @Date, @Reserved, @IgnoreReservation
SELECT ifnull((SELECT sum(p.[Amount]) FROM [Purchases] p JOIN [Documents] d ON d.[GUID] = p.[DocumentGUID]
               WHERE p.[GoodID] = CAST(substr(@GoodOIDR, 9) AS INTEGER) AND p.[LocationID] = CAST(substr(@LocationOIDR, 9) AS INTEGER)
                 AND d.[DocumentTypeCode] = 'PURCHASE' AND d.[Date] <= substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) || ' 23:59:59'), 0)
     - ifnull((SELECT sum(s.[Amount]) FROM [Sales] s JOIN [Documents] d ON d.[GUID] = s.[DocumentGUID]
               WHERE s.[GoodID] = CAST(substr(@GoodOIDR, 9) AS INTEGER) AND s.[LocationID] = CAST(substr(@LocationOIDR, 9) AS INTEGER)
                 AND d.[DocumentTypeCode] = 'SALE'), 0) AS [Rest];
