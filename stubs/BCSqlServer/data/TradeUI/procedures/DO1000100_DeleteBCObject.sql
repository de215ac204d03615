-- Stand-in procedure (BCSqlServer): deletes a trade document (O1000100) with its lines, S/N items and property values; a
-- purchase whose goods were sold is refused as SQL Server refuses a row others refer to (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Iš šio pirkimo prekės jau parduotos.', 547)
WHERE EXISTS (SELECT 1 FROM [Sales] s JOIN [Purchases] p ON p.[ID] = s.[PurchaseID] JOIN [Documents] d ON d.[GUID] = p.[DocumentGUID]
              WHERE d.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [SaleItems] WHERE [SaleGUID] IN (SELECT s.[GUID] FROM [Sales] s JOIN [Documents] d ON d.[GUID] = s.[DocumentGUID]
  WHERE d.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [Sales] WHERE [DocumentGUID] = (SELECT [GUID] FROM [Documents] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [Purchases] WHERE [DocumentGUID] = (SELECT [GUID] FROM [Documents] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [DocumentPropertyItems] WHERE [DocumentGUID] = (SELECT [GUID] FROM [Documents] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [Documents] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
