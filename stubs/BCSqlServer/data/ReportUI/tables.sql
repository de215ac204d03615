-- Stand-in data (BCSqlServer): ReportUI's reports (object O0001900, BCReport), their columns and filters, and the
-- report templates (the report types, each a stored procedure, with the fields and filters it offers).
CREATE TABLE [Reports2] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [GUID] uniqueidentifier NOT NULL UNIQUE, [Name] nvarchar(200), [FOID] nvarchar(8), [ReportType] nvarchar(128),
  [FontName] nvarchar(50), [FontSize] int, [RowNumbers] int, [RowNumberWidth] float, [RowNumbersByGroups] int,
  [OnlyGroupingRows] int, [OnlyTotalRow] int, [GroupMode] int, [TopMargin] float, [LeftMargin] float,
  [RightMargin] float, [BottomMargin] float, [PageNumbering] int, [UserSignature] int, [CreationDateTime] int,
  [GridLinesVer] int, [GridLinesHor] int, [ReportFooter] nvarchar(500), [CheckUserPermissions] int,
  [WordTemplate] nvarchar(500), [PrintSettings] int);

CREATE TABLE [ReportColumns2] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [ReportGUID] uniqueidentifier NOT NULL,
  [Position] int, [Name] nvarchar(128), [Caption] nvarchar(200), [Width] float, [WidthInView] int, [Alignment] int,
  [Total] bit, [GroupBy] bit, [OrderBy] bit, [Decimals] int, [DecimalsAll] int, [ZeroNotPreview] int);

CREATE TABLE [ReportFilters2] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier NOT NULL, [ReportGUID] uniqueidentifier NOT NULL,
  [Name] nvarchar(128), [Value] nvarchar(500), [Caption] nvarchar(500));

-- Report types: FOID is the module whose catalogue offers them (the catalogue's Settings).
CREATE TABLE [ReportTemplates2] ([ID] INTEGER PRIMARY KEY, [FOID] nvarchar(8), [ReportType] nvarchar(128) NOT NULL UNIQUE,
  [ReportName] nvarchar(200), [CheckUserPermissions] int DEFAULT 0, [ActionsFOID] nvarchar(8), [ActionsMethod] nvarchar(128));

-- Fields of a report type: columns (Visible 1 shown by default) and filters (ParOrder = the procedure's argument,
-- StandardFlag = the filter kind: 1 object, 2 period, 3 date, 4 list, 5 number, 6 group select).
CREATE TABLE [ReportTemplateColumns2] ([ID] INTEGER PRIMARY KEY, [ReportType] nvarchar(128) NOT NULL, [Name] nvarchar(128),
  [Caption] nvarchar(200), [Visible] int DEFAULT 0, [Position] int, [Width] float, [WidthInView] int, [Alignment] int DEFAULT 0,
  [Total] int DEFAULT 0, [Decimals] int, [DecimalsAll] int, [ZeroNotPreview] int, [ParOrder] int, [StandardFlag] int,
  [StandardFlagExt] int, [FilterCaption] nvarchar(200), [RelatedOID] nvarchar(200));
