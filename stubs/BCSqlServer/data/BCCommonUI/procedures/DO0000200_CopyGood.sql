-- Stand-in procedure (BCSqlServer): copies a good with its measures (GoodUIO menu "copy"); the copy's name gets the
-- copy text, and its OIDR is returned.
-- params: @OIDR, @UserName, @CopyText
INSERT INTO [Goods] ([ParentID], [GroupFlag], [Code], [Name], [ParentCode], [Active], [MeasureID], [CurrencyID], [Price],
  [PriceWithVAT], [VAT], [VATIndication], [AmountPrecision], [WithRest], [WithItems], [Garanty], [Comment], [CreatedByUser], [CreationDate])
SELECT [ParentID], 0, [Code], [Name] || ' ' || @CopyText, [ParentCode], [Active], [MeasureID], [CurrencyID], [Price],
  [PriceWithVAT], [VAT], [VATIndication], [AmountPrecision], [WithRest], [WithItems], [Garanty], [Comment], @UserName, getdate()
FROM [Goods] WHERE 'O0000200' || [ID] = @OIDR;
INSERT INTO [GoodMeasures] ([GoodID], [MeasureID], [Price], [Scale], [Scale2])
SELECT last_insert_rowid(), [MeasureID], [Price], [Scale], [Scale2] FROM [GoodMeasures] WHERE 'O0000200' || [GoodID] = @OIDR;
SELECT 'O0000200' || max([ID]) AS [OIDR] FROM [Goods];
