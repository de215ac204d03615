-- Stand-in procedure (BCSqlServer): saves a premise's tax group (frmTaxGroups): @GroupID 0 makes a group of the name (or takes
-- the premise's group of that name), else renames that group; the taxes listed in @Taxes ("ID;ID;") go into it, its other
-- taxes leave it; groups left without taxes are dropped.
-- params: @GroupID, @AreaID, @Name, @Taxes
INSERT INTO [RenterAreaTaxesGroups] ([RenterObjectAddressAreaID], [Name]) SELECT @AreaID, @Name
WHERE ifnull(@GroupID, 0) = 0 AND NOT EXISTS (SELECT 1 FROM [RenterAreaTaxesGroups] g WHERE g.[RenterObjectAddressAreaID] = @AreaID AND g.[Name] = @Name);
UPDATE [RenterAreaTaxesGroups] SET [Name] = @Name WHERE [ID] = @GroupID;
UPDATE [RenterAreaTaxes] SET [RenterAreaTaxesGroupID] = CASE WHEN instr(';' || @Taxes, ';' || [ID] || ';') > 0 THEN
    (SELECT g.[ID] FROM [RenterAreaTaxesGroups] g WHERE g.[ID] = @GroupID
       OR ifnull(@GroupID, 0) = 0 AND g.[RenterObjectAddressAreaID] = @AreaID AND g.[Name] = @Name ORDER BY g.[ID] DESC LIMIT 1) END
WHERE [RenterAddressAreaID] = @AreaID AND (instr(';' || @Taxes, ';' || [ID] || ';') > 0 OR [RenterAreaTaxesGroupID] = @GroupID);
DELETE FROM [RenterAreaTaxesGroups] WHERE [RenterObjectAddressAreaID] = @AreaID
  AND NOT EXISTS (SELECT 1 FROM [RenterAreaTaxes] t WHERE t.[RenterAreaTaxesGroupID] = [RenterAreaTaxesGroups].[ID]);
