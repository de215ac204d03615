-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for currencies (O0002200).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [DayRate] WHERE [CurrencyID] = CAST(substr(@OIDR, 9) AS INTEGER);
DELETE FROM [Currencies] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER) AND [BaseCurrency] = 0;
