-- Stand-in data (BCSqlServer): BCReport3UI's object header, the report types (firms by country for the contracts' report
-- catalogue O3010100, accounts' turnover for the additional bookkeeping reports O0200500) and, in the contracts' report
-- catalogue, a group holding two reports of the firms type.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O0003000', 'Ataskaitos', 'Reports3');

INSERT INTO [ReportTemplates3] ([ID], [FOID], [ReportType], [ReportName]) VALUES
  (1, 'O3010100', 'Report_Firms', 'Įmonės pagal šalis'), (2, 'O0200500', 'Report_AccountTurnover', 'Sąskaitų apyvartos');
INSERT INTO [ReportTemplateColumns3] ([ReportType], [Name], [Caption], [Visible], [Position], [Width], [Alignment], [Total],
  [Decimals], [ParOrder], [ParameterType], [FilterCaption], [RelatedOID]) VALUES
  ('Report_Firms', 'NameCountry', 'Šalis', 1, 1, 3, 0, 0, NULL, NULL, NULL, NULL, NULL),
  ('Report_Firms', 'Name', 'Pavadinimas', 1, 2, 6, 0, 0, NULL, NULL, NULL, NULL, NULL),
  ('Report_Firms', 'Code', 'Kodas', 1, 3, 3, 0, 0, NULL, NULL, NULL, NULL, NULL),
  ('Report_Firms', 'Cnt', 'Kiekis', 1, 4, 2, 1, 1, 0, NULL, NULL, NULL, NULL),
  ('Report_Firms', 'FirmID', 'Įmonė', 0, 5, 0, 0, 0, NULL, 1, 1, 'Įmonė', 'O0000100'),
  ('Report_AccountTurnover', 'Account', 'Sąskaita', 1, 1, 2, 0, 0, NULL, NULL, NULL, NULL, NULL),
  ('Report_AccountTurnover', 'Name', 'Pavadinimas', 1, 2, 6, 0, 0, NULL, NULL, NULL, NULL, NULL),
  ('Report_AccountTurnover', 'Debit', 'Debetas', 1, 3, 2, 1, 1, 2, NULL, NULL, NULL, NULL),
  ('Report_AccountTurnover', 'Credit', 'Kreditas', 1, 4, 2, 1, 1, 2, NULL, NULL, NULL, NULL),
  ('Report_AccountTurnover', 'AccountID', 'Sąskaita', 0, 5, 0, 0, 0, NULL, 1, 1, 'Sąskaita', 'O0200400');

INSERT INTO [Reports3] ([ID], [ParentID], [GroupFlag], [GUID], [Name], [FOID], [ReportType]) VALUES
  (1, 0, 1, 'C0A80031-0000-4000-8000-000000000001', 'Sutarčių ataskaitos', 'O3010100', '');
INSERT INTO [Reports3] ([ID], [ParentID], [GroupFlag], [GUID], [Name], [FOID], [ReportType], [FontName], [FontSize],
  [RowNumbers], [RowNumberWidth], [RowNumbersByGroups], [OnlyGroupingRows], [OnlyTotalRow], [GroupMode], [TopMargin],
  [LeftMargin], [RightMargin], [BottomMargin], [PageNumbering], [UserSignature], [CreationDateTime], [GridLinesVer],
  [GridLinesHor], [ReportFooter], [CheckUserPermissions], [PrintSettings]) VALUES
  (2, 1, 0, 'C0A80031-0000-4000-8000-000000000002', 'Įmonės pagal šalis', 'O3010100', 'Report_Firms', 'Arial', 9,
   1, 1, 0, 0, 0, 1, 1, 2, 1, 1, 1, 0, 1, 1, 1, 'Ataskaitos pabaiga', 0, 1),
  (3, 1, 0, 'C0A80031-0000-4000-8000-000000000003', 'Visos įmonės', 'O3010100', 'Report_Firms', 'Arial', 9,
   0, 1, 0, 0, 0, 1, 1, 2, 1, 1, 1, 0, 0, 1, 1, '', 0, 0);
INSERT INTO [ReportColumns3] ([GUID], [ReportGUID], [Position], [Name], [Caption], [Width], [WidthInView], [Alignment],
  [Total], [GroupBy], [OrderBy], [Decimals], [DecimalsAll], [ZeroNotPreview]) VALUES
  ('C0A80032-0000-4000-8000-000000000001', 'C0A80031-0000-4000-8000-000000000002', 1, 'NameCountry', 'Šalis', 3, 1701, 0, 0, 1, 0, NULL, 0, 0),
  ('C0A80032-0000-4000-8000-000000000002', 'C0A80031-0000-4000-8000-000000000002', 2, 'Name', 'Pavadinimas', 6, 3402, 0, 0, 0, 1, NULL, 0, 0),
  ('C0A80032-0000-4000-8000-000000000003', 'C0A80031-0000-4000-8000-000000000002', 3, 'Code', 'Kodas', 3, 1701, 0, 0, 0, 0, NULL, 0, 0),
  ('C0A80032-0000-4000-8000-000000000004', 'C0A80031-0000-4000-8000-000000000002', 4, 'Cnt', 'Kiekis', 2, 1134, 1, 1, 0, 0, 0, 0, 0),
  ('C0A80032-0000-4000-8000-000000000005', 'C0A80031-0000-4000-8000-000000000003', 1, 'Name', 'Pavadinimas', 6, 3402, 0, 0, 0, 1, NULL, 0, 0);
INSERT INTO [ReportFilters3] ([GUID], [ReportGUID], [Name], [ParOrder], [ParameterType], [Caption], [CaptionValue], [Value],
  [HeaderPeriod], [FilterRequired], [ParameterTypeExt], [RelatedOID], [IsCanGroupSelect]) VALUES
  ('C0A80033-0000-4000-8000-000000000001', 'C0A80031-0000-4000-8000-000000000002', 'FirmID', 1, 1, 'Įmonė', '', '', 0, 0, 0, 'O0000100', 0),
  ('C0A80033-0000-4000-8000-000000000002', 'C0A80031-0000-4000-8000-000000000003', 'FirmID', 1, 1, 'Įmonė', '', '', 0, 0, 0, 'O0000100', 0);
INSERT INTO [ReportFilterValues3] ([GUID], [ReportFilterGUID], [Value], [CaptionValue]) VALUES
  ('C0A80034-0000-4000-8000-000000000001', 'C0A80033-0000-4000-8000-000000000001', '1', 'UAB "Bandymas"');
