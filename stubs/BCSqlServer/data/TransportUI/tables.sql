-- Stand-in data (BCSqlServer): TransportUI's vehicles (object O4000400).
CREATE TABLE [TransportCars] ([ID] INTEGER PRIMARY KEY, [ParentID] int, [GroupFlag] bit DEFAULT 0, [OType] nvarchar(20),
  [Name] nvarchar(100), [Number] nvarchar(20));
