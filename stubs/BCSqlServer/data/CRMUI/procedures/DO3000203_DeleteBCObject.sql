-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the reject reasons (O3000203, table CRMRejectTypes);
-- a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [CRMRejectTypes] WHERE 'O3000203' || [ParentID] = @OIDR);
DELETE FROM [CRMRejectTypes] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
