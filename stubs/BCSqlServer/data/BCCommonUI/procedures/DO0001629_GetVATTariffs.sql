-- Stand-in procedure (BCSqlServer): the VAT tariff in force (GoodUIO.GetCurrentVatTariff reads Value of the first row).
SELECT t.*, 'O0001629' || t.[ID] AS [OIDR] FROM [VATTariffs] t WHERE t.[GroupFlag] = 0 AND ifnull(t.[DateFrom], '') <= getdate()
ORDER BY t.[DateFrom] DESC;
