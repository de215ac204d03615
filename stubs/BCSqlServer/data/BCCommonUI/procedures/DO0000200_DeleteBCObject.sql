-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for goods (O0000200); a group
-- with goods in it is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra prekių.', 547) WHERE EXISTS (SELECT 1 FROM [Goods] WHERE 'O0000200' || [ParentID] = @OIDR);
DELETE FROM [GoodMeasures] WHERE 'O0000200' || [GoodID] = @OIDR;
DELETE FROM [Goods] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
