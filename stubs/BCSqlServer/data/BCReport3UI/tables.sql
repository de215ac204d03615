-- Stand-in data (BCSqlServer): BCReport3UI's reports (object O0003000, BCReport3), their columns, filters and filter
-- values, and the report templates (the report types, each a stored procedure DO0003000_<type>, with their fields).
CREATE TABLE [Reports3] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [GUID] uniqueidentifier NOT NULL UNIQUE, [Name] nvarchar(200), [Name_ru] nvarchar(200), [FOID] nvarchar(8),
  [ReportType] nvarchar(128), [OType] nvarchar(20), [FontName] nvarchar(50), [FontSize] int, [RowNumbers] int,
  [RowNumberWidth] float, [RowNumbersByGroups] int, [OnlyGroupingRows] int, [OnlyTotalRow] int, [GroupMode] int,
  [TopMargin] float, [LeftMargin] float, [RightMargin] float, [BottomMargin] float, [PageNumbering] int,
  [UserSignature] int, [CreationDateTime] int, [GridLinesVer] int, [GridLinesHor] int, [ReportFooter] nvarchar(500),
  [CheckUserPermissions] int, [WordTemplate] nvarchar(500), [PrintSettings] int, [DocumentExportTemplateOIDR] nvarchar(50),
  [ActionsFOID] nvarchar(8), [ActionsMethod] nvarchar(128), [TemplateName] nvarchar(200), [BaseClass] nvarchar(128));

CREATE TABLE [ReportColumns3] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [ReportGUID] uniqueidentifier NOT NULL,
  [Position] int, [Name] nvarchar(128), [Caption] nvarchar(200), [Caption_ru] nvarchar(200), [Width] float,
  [WidthInView] int, [Alignment] int, [Total] int, [GroupBy] int, [OrderBy] int, [Decimals] int, [DecimalsAll] int,
  [ZeroNotPreview] int);

CREATE TABLE [ReportFilters3] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [ReportGUID] uniqueidentifier NOT NULL,
  [Name] nvarchar(128), [ParOrder] int, [ParameterType] int, [Caption] nvarchar(200), [Caption_ru-RU] nvarchar(200),
  [CaptionValue] nvarchar(500), [CaptionValue_ru-RU] nvarchar(500), [Value] nvarchar(500), [HeaderPeriod] int,
  [FilterRequired] int, [ParameterTypeExt] int, [RelatedOID] nvarchar(200), [IsCanGroupSelect] int);

CREATE TABLE [ReportFilterValues3] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [ReportFilterGUID] uniqueidentifier NOT NULL,
  [Value] nvarchar(500), [CaptionValue] nvarchar(500));

-- Report types: FOID is the module whose report catalogue offers them (the catalogue's Settings).
CREATE TABLE [ReportTemplates3] ([ID] INTEGER PRIMARY KEY, [FOID] nvarchar(8), [ReportType] nvarchar(128) NOT NULL UNIQUE,
  [ReportName] nvarchar(200), [CheckUserPermissions] int DEFAULT 0, [ActionsFOID] nvarchar(8), [ActionsMethod] nvarchar(128));

-- Fields of a report type: columns (Visible 1 shown by default) and parameters (ParOrder = the procedure's argument,
-- ParameterType: 1 object, 2 period, 3 date, 4 list, 5 value, 6 procedure). Total is a bit, and the columns keep their
-- order: the settings dialog (frmReport3Settings.CreateColumnsSettings) lays out its column grid by it.
CREATE TABLE [ReportTemplateColumns3] ([ID] INTEGER PRIMARY KEY, [ReportType] nvarchar(128) NOT NULL, [Name] nvarchar(128),
  [Caption] nvarchar(200), [Visible] int DEFAULT 0, [Position] int, [Total] bit DEFAULT 0, [Width] float, [WidthInView] int,
  [Alignment] int DEFAULT 0, [Decimals] int, [DecimalsAll] int, [ZeroNotPreview] int, [ParOrder] int, [ParameterType] int,
  [HeaderPeriod] int, [FilterRequired] int, [StandardFlagExt] int, [IsCanGroupSelect] int, [FilterCaption] nvarchar(200),
  [RelatedOID] nvarchar(200));
