-- Stand-in procedure (BCSqlServer): deletes an order type or an empty group; a type used by orders is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Įrašas susietas su kitais duomenimis.', 547) WHERE EXISTS (SELECT 1 FROM [PersonalOrderTypes]
  WHERE [ParentID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalOrderTypes] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
