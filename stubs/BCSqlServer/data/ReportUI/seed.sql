-- Stand-in data (BCSqlServer): ReportUI's object header, one report type (the firms list) and, in the certificates'
-- report catalogue (O0601000), a group holding two reports of that type.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O0001900', 'Ataskaitos', 'Reports2');

INSERT INTO [ReportTemplates2] ([ID], [FOID], [ReportType], [ReportName]) VALUES
  (1, 'O0601000', 'DO0001900_Report_Firms', 'Įmonių sąrašas');
INSERT INTO [ReportTemplateColumns2] ([ReportType], [Name], [Caption], [Visible], [Position], [Width], [Alignment], [Total],
  [Decimals], [ParOrder], [StandardFlag], [FilterCaption], [RelatedOID]) VALUES
  ('DO0001900_Report_Firms', 'Name', 'Pavadinimas', 1, 1, 6, 0, 0, NULL, NULL, NULL, NULL, NULL),
  ('DO0001900_Report_Firms', 'Code', 'Kodas', 1, 2, 3, 0, 0, NULL, NULL, NULL, NULL, NULL),
  ('DO0001900_Report_Firms', 'NameCountry', 'Šalis', 0, 3, 3, 0, 0, NULL, NULL, NULL, NULL, NULL),
  ('DO0001900_Report_Firms', 'Cnt', 'Kiekis', 1, 4, 2, 1, 1, 0, NULL, NULL, NULL, NULL),
  ('DO0001900_Report_Firms', 'FirmID', 'Įmonė', 0, 5, 0, 0, 0, NULL, 1, 1, 'Įmonė', 'O0000100');

INSERT INTO [Reports2] ([ID], [ParentID], [GroupFlag], [GUID], [Name], [FOID], [ReportType]) VALUES
  (1, 0, 1, 'C0A80001-0000-4000-8000-000000000001', 'Bendros ataskaitos', 'O0601000', '');
INSERT INTO [Reports2] ([ID], [ParentID], [GroupFlag], [GUID], [Name], [FOID], [ReportType], [FontName], [FontSize],
  [RowNumbers], [RowNumberWidth], [RowNumbersByGroups], [OnlyGroupingRows], [OnlyTotalRow], [GroupMode], [TopMargin],
  [LeftMargin], [RightMargin], [BottomMargin], [PageNumbering], [UserSignature], [CreationDateTime], [GridLinesVer],
  [GridLinesHor], [ReportFooter], [CheckUserPermissions], [PrintSettings]) VALUES
  (2, 1, 0, 'C0A80001-0000-4000-8000-000000000002', 'Įmonių sąrašas', 'O0601000', 'DO0001900_Report_Firms', 'Arial', 9,
   1, 1, 0, 0, 0, 0, 1, 2, 1, 1, 1, 0, 1, 1, 1, 'Ataskaitos pabaiga', 0, 1),
  (3, 1, 0, 'C0A80001-0000-4000-8000-000000000003', 'Visos įmonės', 'O0601000', 'DO0001900_Report_Firms', 'Arial', 9,
   0, 1, 0, 0, 0, 0, 1, 2, 1, 1, 1, 0, 0, 1, 1, '', 0, 0);
INSERT INTO [ReportColumns2] ([GUID], [ReportGUID], [Position], [Name], [Caption], [Width], [WidthInView], [Alignment],
  [Total], [GroupBy], [OrderBy], [Decimals], [DecimalsAll], [ZeroNotPreview]) VALUES
  ('C0A80002-0000-4000-8000-000000000001', 'C0A80001-0000-4000-8000-000000000002', 1, 'Name', 'Pavadinimas', 6, 3402, 0, 0, 0, 1, NULL, 0, 0),
  ('C0A80002-0000-4000-8000-000000000002', 'C0A80001-0000-4000-8000-000000000002', 2, 'Code', 'Kodas', 3, 1701, 0, 0, 0, 0, NULL, 0, 0),
  ('C0A80002-0000-4000-8000-000000000003', 'C0A80001-0000-4000-8000-000000000002', 3, 'Cnt', 'Kiekis', 2, 1134, 1, 1, 0, 0, 0, 0, 0),
  ('C0A80002-0000-4000-8000-000000000004', 'C0A80001-0000-4000-8000-000000000003', 1, 'Name', 'Pavadinimas', 6, 3402, 0, 0, 0, 1, NULL, 0, 0);
INSERT INTO [ReportFilters2] ([GUID], [ReportGUID], [Name], [Value], [Caption]) VALUES
  ('C0A80003-0000-4000-8000-000000000001', 'C0A80001-0000-4000-8000-000000000002', 'FirmID', '1', 'UAB "Bandymas"');
