-- Stand-in data (BCSqlServer): RepairUI's repair products (O3020000), repair orders (O3020100, grouped by order type;
-- the CRM repair tabs read Number, the product, the status and Completed), and the repair statuses (reference O3020201)
-- with their price lists. Top-level rows have ParentID 0 (the UIOs set 0 for a new row).
CREATE TABLE [RepairProducts] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] bit DEFAULT 0,
  [Name] nvarchar(200) COLLATE NOCASE);
CREATE TABLE [RepairStatuses] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] bit DEFAULT 0,
  [Name] nvarchar(100) COLLATE NOCASE, [SortField] nvarchar(50), [SettingID] int DEFAULT 0, [GoodID] int);
CREATE TABLE [RepairPriceList] ([ID] INTEGER PRIMARY KEY,
  [StatusID] int NOT NULL REFERENCES [RepairStatuses] ([ID]) ON DELETE CASCADE, [Action] nvarchar(255), [Price] money);
CREATE TABLE [RepairOrders] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] bit DEFAULT 0,
  [Name] nvarchar(200) COLLATE NOCASE, [Number] nvarchar(50) COLLATE NOCASE, [ClientOIDR] nvarchar(20),
  [ProductID] int REFERENCES [RepairProducts] ([ID]), [StatusID] int REFERENCES [RepairStatuses] ([ID]),
  [Completed] bit DEFAULT 0, [CreatedByUser] nvarchar(100), [CreationDate] datetime);
