-- Stand-in data (BCSqlServer): RepairUI's object headers, a product group with two products, two statuses (one with
-- prices), an order type group with one order.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES
  ('O3020000', 'Produktų registracija', 'RepairProducts'), ('O3020100', 'Remontų registracija', 'RepairOrders'),
  ('O3020200', 'Remonto žinynai', NULL), ('O3020201', 'Remonto būsenos', 'RepairStatuses');
INSERT INTO [RepairProducts] ([ID], [ParentID], [GroupFlag], [Name]) VALUES
  (1, 0, 1, 'Buitinė technika'), (2, 1, 0, 'Skalbimo mašina'), (3, 1, 0, 'Šaldytuvas');
INSERT INTO [RepairStatuses] ([ID], [ParentID], [GroupFlag], [Name], [SortField], [SettingID]) VALUES
  (1, 0, 0, 'Priimta', '1', 0), (2, 0, 0, 'Taisoma', '2', 2);
INSERT INTO [RepairPriceList] ([StatusID], [Action], [Price]) VALUES (2, 'Diagnostika', 15), (2, 'Detalių keitimas', 40);
INSERT INTO [RepairOrders] ([ID], [ParentID], [GroupFlag], [Name], [Number], [ClientOIDR], [ProductID], [StatusID], [Completed],
  [CreatedByUser], [CreationDate]) VALUES
  (1, 0, 1, 'Garantiniai remontai', NULL, NULL, NULL, NULL, 0, NULL, NULL),
  (2, 1, 0, 'Neveikia gręžimas', 'R-0001', 'O00001001', 2, 2, 0, 'Sistemos Administratorius', '2024-01-15 10:00:00');
