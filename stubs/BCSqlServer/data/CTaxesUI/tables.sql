-- Stand-in data (BCSqlServer): CTaxesUI's payers (object O0500100, groups have OType 'G') and the taxes charged to
-- them, which the payment notices (DO0500500_GetListForEmailSending) list.
CREATE TABLE [TaxPayers] ([ID] INTEGER PRIMARY KEY, [ParentID] int REFERENCES [TaxPayers] ([ID]), [GroupFlag] bit DEFAULT 0, [OType] nvarchar(10),
  [Name] nvarchar(200), [OwnCode] nvarchar(50) COLLATE NOCASE, [Parameters] nvarchar(100), [EMail] nvarchar(100),
  [DeliveryByEmail] bit DEFAULT 0);
CREATE TABLE [TaxCharges] ([ID] INTEGER PRIMARY KEY, [PayerID] int NOT NULL REFERENCES [TaxPayers] ([ID]) ON DELETE CASCADE,
  [Date] datetime, [PaymentCode] nvarchar(20), [TaxName] nvarchar(200), [TotalDebt] money);
