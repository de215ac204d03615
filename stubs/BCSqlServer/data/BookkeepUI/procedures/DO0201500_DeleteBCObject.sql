-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for BR operations (O0201500):
-- the operation with its lines, their addressees and currencies, and its payment plan.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [BRProperties] WHERE [BRGUID] IN (SELECT br.[GUID] FROM [BR] br JOIN [BROper] o ON o.[GUID] = br.[BROperGUID] WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [BRCurrency] WHERE [BRGUID] IN (SELECT br.[GUID] FROM [BR] br JOIN [BROper] o ON o.[GUID] = br.[BROperGUID] WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [BR] WHERE [BROperGUID] IN (SELECT [GUID] FROM [BROper] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [BROperPaymentPlan] WHERE [BROperGUID] IN (SELECT [GUID] FROM [BROper] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [BROper] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
